' Declares a disposable contract for a photo thumbnail database that holds photo items grouped
' into albums and lets callers read, add, remove, rename and persist them.
Imports SharePodLib.Parsers.Artwork

Namespace Welmero.AppUnion
    ''' <summary>
    ''' Implementers must also supply Dispose, because the interface inherits IDisposable.
    ''' </summary>
    Public Interface IPhotoThumbDB
        Inherits IDisposable
        ReadOnly Property Albums() As List(Of AlbumItem)
        '全部图像
        ReadOnly Property Photos() As List(Of PhotoItem)
        '获取指定相册的项目列表
        Function GetItems(album As AlbumItem) As List(Of PhotoItem)

        '重新加载图片列表。如果不想用原列表中的数据，重新读取文件，可以调用它。
        Function Reload() As Boolean

        '把图片列表重新写入文件。
        Function Save() As Boolean
        Function Clear() As Boolean
        ''' <summary>
        ''' Looks a thumbnail up by the photo's path on the phone, not by item.
        ''' </summary>
        Function GetThumbnail(strPathOnPhone As String) As Image
        Function ContainsFolder(strTitle As String) As Boolean

        Function AddFolder(strTitle As String) As AlbumItem

        ''' <summary>
        ''' Takes an image file path; the album may be left out and then arrives as Nothing.
        ''' </summary>
        Function AddPhoto(imgFile As String, Optional pFolder As AlbumItem = Nothing) As PhotoItem
        Sub AddPhotoToLib(folder As AlbumItem, item As PhotoItem)
        Sub RemoveFolder(folder As AlbumItem)
        Sub RemovePhoto(item As PhotoItem)
        Sub RemovePhotoFromLib(folder As AlbumItem, item As PhotoItem)
        Sub RenameFolder(folder As AlbumItem, newTitle As String)
    End Interface
End Namespace
