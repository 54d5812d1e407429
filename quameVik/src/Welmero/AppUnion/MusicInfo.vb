' Declares callback types for web playback, music edits and deletion; the deletion callback
' receives the caller's list ByRef and may replace it.
Namespace Welmero.AppUnion
Public Delegate Sub WebMusicPlayHandler(ByVal strWebUrl As String, ByVal webPlayInfo As Welmero.CoreFoundation.MusicInfo)
Public Delegate Sub MuiscModHandler(ByVal sender As Object, ByVal newInfo As Welmero.CoreFoundation.MusicInfo)
''' <summary>
''' 删除音乐
''' </summary>
Public Delegate Sub MuiscDelHandler(ByVal sender As Object, ByRef list As List(Of String))
End Namespace
