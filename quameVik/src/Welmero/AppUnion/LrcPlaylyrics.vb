Imports Welmero.Components

Namespace Welmero.AppUnion
''' <summary>
''' 歌曲状态发生改变时发生的事件
''' </summary>
''' <param name="strUrl">路径</param>
''' <param name="state">暂停/播放</param>
Public Delegate Sub PlayStatusChangeHandler(ByVal strUrl As String, ByVal state As WMPPlayState)
''' <summary>
''' Position arrives as a Double, so fractional values pass through unrounded.
''' </summary>
Public Delegate Sub LrcPositionChangeHandler(ByVal pos As Double)
End Namespace
