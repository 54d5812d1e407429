' Declares the callback signatures that pass music lists, download items, sync events, background
' images, play-state changes and album images between parts of the program. Each one is a Sub, so
' results come back only through ByRef parameters. Several take a List ByRef, so a handler may
' replace the caller's list with another object.
Imports Welmero.CoreFoundation
Imports System.Collections.Generic

Namespace quameVik

    Public Delegate Sub AddMusicHandler(ByRef list As List(Of MusicInfo), ByVal blnInsertBegin As Boolean)
    Public Delegate Sub DownloadUpdateHandler(ByRef listTask As List(Of MultiThreadDownloadItem))
    Public Delegate Sub DownloadAddHandler(ByRef list As List(Of MultiThreadDownloadItem), ByVal blnInsertBegin As Boolean)
    Public Delegate Sub DownloadAddOneItemHandler(ByVal item As MultiThreadDownloadItem, ByVal index As Integer)
    Public Delegate Sub SyncEventHandler(ByVal e As SyncEventArgs)
    Public Delegate Sub AddMusicFileHandler(ByRef list As List(Of String))
    ''' <summary>
    ''' blnShowBackground is ByRef, so the handler's decision reaches the caller through this
    ''' argument.
    ''' </summary>
    Public Delegate Sub BackgroundImageCheckHandler(ByRef blnShowBackground As Boolean)
    Public Delegate Sub BackgroundImageUpdateHandler(ByVal bmp As Bitmap, ByVal opacity As Byte)
    Public Delegate Sub MuiscDelHandler(ByVal sender As Object, ByRef list As List(Of String))
    Public Delegate Sub MuiscModHandler(ByVal sender As Object, ByVal newInfo As MusicInfo)
    Public Delegate Sub MusicInfoPrevOrNextHandler(ByVal intCurrentIndex As Integer)
    Public Delegate Sub PlayStatusChangeHandler(ByVal strUrl As String, ByVal state As Welmero.Components.WMPPlayState)
    Public Delegate Sub SetMusicAlbumHandler(ByVal strImgPath As String)
    Public Delegate Sub WebMusicPlayHandler(ByVal strWebUrl As String, ByVal webPlayInfo As MusicInfo)



End Namespace
