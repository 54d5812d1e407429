Imports System.IO
Imports Welmero.Components
Imports SharePodLib.Parsers.Artwork

Namespace quameVik

''' <summary>Language keys that name the photo tree's nodes (frmPhoto: a node's name is its text's key).</summary>
Friend Class quameVikLangRes
    Public Const PHOTO_LIBRARY As String = "IDS_TITLE_PHOTOLIBRARY"
End Class

Partial Public Class frmPhoto

    ''' <summary>Shows or hides a menu item (a hidden one does nothing either).</summary>
    Private Sub SetItemVisible(ByVal item As ToolStripItem, ByVal blnVisible As Boolean)
        item.Visible = blnVisible
        item.Enabled = blnVisible
    End Sub

    ''' <summary>The title of an album of the photo library as the menu shows it.</summary>
    Private Function GetAlbumTitle(ByVal album As ImageAlbum) As String
        If String.IsNullOrEmpty(album.Title) Then Return Language.GetString("IDS_TITLE_PHOTOLIBRARY")
        Return album.Title
    End Function

    ''' <summary>The album chosen in the "add to album" menu takes the selected photos; the change goes to the phone.</summary>
    Private Sub tsmiAddToPhotoLib_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As ToolStripItem = TryCast(sender, ToolStripItem)
        If item Is Nothing OrElse item.Tag Is Nothing Then Return
        Dim lvw As ListView = GetCurrentListView()
        If lvw Is Nothing Then Return
        For Each lvitem As ListViewItem In lvw.SelectedItems
            If mDevice.VersionNumber >= 500 Then
                Dim photo As PhotoItem = TryCast(lvitem.SubItems(2).Tag, PhotoItem)
                If photo IsNot Nothing Then mPhotoThumb.AddPhotoToLib(DirectCast(item.Tag, AlbumItem), photo)
            Else
                Dim image As IPodImage = TryCast(lvitem.SubItems(2).Tag, IPodImage)
                If image IsNot Nothing Then mPhotoDB.AddPhotoToAlbum(DirectCast(item.Tag, ImageAlbum), image)
            End If
        Next
        For Each node As tbTreeNode In mNodePhotoLibrary.ChildNodes
            If node.Tag Is item.Tag Then
                If mDevice.VersionNumber >= 500 Then
                    node.NodeNumber = DirectCast(item.Tag, AlbumItem).Items.Count
                Else
                    node.NodeNumber = DirectCast(item.Tag, ImageAlbum).ImageCount
                End If
            End If
        Next
        Save()
    End Sub

    ''' <summary>Imports pictures into the photo library (through its database): asks for them and adds them.</summary>
    Private Sub UploadUsingPhotoDB()
        BrowsePhotos()
    End Sub

    ''' <summary>The question with a warning under it (strKey names the warning).</summary>
    Private Function ShowWarn2(ByVal strText As String, ByVal strKey As String, ByVal strWarning As String) As String
        If String.IsNullOrEmpty(strWarning) Then Return strText
        Return strText & Environment.NewLine & Environment.NewLine & strWarning
    End Function

    ''' <summary>Writes the photo database after photos were deleted (their files go off the phone).</summary>
    Private Sub ReWritePhotoDB()
        If mDevice.VersionNumber >= 500 Then
            mPhotoThumb.Sync()
        Else
            Save()
        End If
    End Sub

    ''' <summary>The files of the chosen files and folders (a folder's own files, in name order).</summary>
    Private Function ExpandFolders(ByVal paths() As String) As List(Of String)
        Dim files As New List(Of String)
        For Each strPath As String In paths
            If Directory.Exists(strPath) Then
                Dim folderFiles() As String = Directory.GetFiles(strPath)
                Array.Sort(folderFiles)
                files.AddRange(folderFiles)
            ElseIf File.Exists(strPath) Then
                files.Add(strPath)
            End If
        Next
        Return files
    End Function

    ''' <summary>Copies the chosen folders' files into the phone's camera folder (on a thread).</summary>
    Private Sub UploadToCameraThread(ByVal paths() As String)
        UploadToPhoneThread(ExpandFolders(paths))
    End Sub

    ''' <summary>Adds the chosen folders to the photo library, each folder's pictures together (an album when the user asks).</summary>
    Private Sub UploadToPhotoLibThread(ByVal paths() As String)
        Dim dicFolders As New Dictionary(Of String, List(Of String))
        Dim files As New List(Of String)
        For Each strPath As String In paths
            If Directory.Exists(strPath) Then
                Dim folderFiles As List(Of String) = ExpandFolders(New String() {strPath})
                If folderFiles.Count > 0 Then
                    dicFolders(Path.GetFileName(strPath.TrimEnd("\"c, "/"c))) = folderFiles
                    files.AddRange(folderFiles)
                End If
            ElseIf File.Exists(strPath) Then
                files.Add(strPath)
            End If
        Next
        If files.Count = 0 Then Return
        AddPhotos(files.ToArray(), dicFolders, False)
    End Sub

End Class
End Namespace
