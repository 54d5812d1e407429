Imports System.Threading
Imports Welmero.Components
Imports SharePodLib.Parsers.Artwork

Namespace quameVik

''' <summary>What the user asks the photo screen to do, weighed before it is done (CheckRole).</summary>
Public Enum UserAction
    Import = PhotoOperateType.Import
    Delete = PhotoOperateType.Delete
End Enum

Partial Public Class CreateFolderEventArgs
    ''' <summary>Take the options as they are, without asking the user (files handed in by another page).</summary>
    Public Property SkipPrompt As Boolean

    ''' <summary>Put the pictures in the order they were taken (= OrderbyTime).</summary>
    Public Property IsSortByTimeTaken As Boolean
        Get
            Return OrderbyTime
        End Get
        Set(ByVal value As Boolean)
            OrderbyTime = value
        End Set
    End Property
End Class

Partial Public Class frmPhoto

    Private Delegate Sub ClearProgressHandler()
    Private Delegate Sub DoneAddingHandler(ByVal blnInSync As Boolean)

    ''' <summary>The album node being renamed (or the new-album node being named).</summary>
    Private OldRenameNode As tbTreeNode

    ''' <summary>A name no album has, for a new album until the user's title is set.</summary>
    Private ReadOnly Property Password As String
        Get
            Return Guid.NewGuid().ToString("N")
        End Get
    End Property

    ''' <summary>The tree node (and list) of a new album of the photo database (5.x on).</summary>
    Private Function NewNode(ByVal album As AlbumItem) As tbTreeNode
        Return Create_SubNode(album)
    End Function

    ''' <summary>The tree node (and list) of a new album of the photo library (before 5.x).</summary>
    Private Function NewNode(ByVal album As ImageAlbum) As tbTreeNode
        Return Sync_Cover(album)
    End Function

    ''' <summary>Writes the albums' changes to the phone.</summary>
    Private Sub Save()
        Try
            If mDevice.VersionNumber >= 500 Then
                mPhotoThumb.Save()
            Else
                mPhotoDB.Save()
                SyncCameraPhotos()
            End If
        Catch ex As Exception
            Welmero.CoreFoundation.Common.Log("frmPhoto.Save: " & ex.ToString())
        End Try
    End Sub

    ''' <summary>Whether the user may do this now (the photo screen's checks of the phone's database).</summary>
    Private Function CheckRole(ByVal action As UserAction) As Boolean
        Return CheckCanOperate(CType(action, PhotoOperateType))
    End Function

    ''' <summary>Adds the files (or the folders' files, each an album when asked) to the phone's photos.</summary>
    Private Sub SubAddSelectedPhotos(ByVal files() As String, ByVal dicFolders As Dictionary(Of String, List(Of String)), ByVal blnWallpaperLoad As Boolean)
        ImportPhotos(files, dicFolders, blnWallpaperLoad)
    End Sub

    ''' <summary>The photos are added (on the adding thread): they go to the phone, then the root node leaves its sync state.</summary>
    Private Sub DoneAdding(ByVal blnInSync As Boolean)
        SyncPhotoThread()
        EndAdding(blnInSync)
    End Sub

    Private Sub EndAdding(ByVal blnInSync As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New DoneAddingHandler(AddressOf EndAdding), New Object() {blnInSync})
            Return
        End If
        If blnInSync AndAlso tvwRoot IsNot Nothing Then
            tvwRoot.InSync = False
        End If
        UpdateButtonStatus()
    End Sub

End Class
End Namespace
