Namespace Welmero.AppUnion
Partial Public Class funcMusic
    ''' <summary>
    ''' The keys the page makes its tree nodes and play lists under. The page reads each node back
    ''' under the key it is made under: the root of the music tree, the recommendation node and the
    ''' play list of songs played from the web (the node of all music and the recent lists are
    ''' BaseMusicForm's constants).
    ''' </summary>
    Private Const MY_MUSIC_NODE As String = "鬝0098_鬩179_29879_36564员"
    Private Const RECO_NODE As String = "String_217846"
    Private Const WEB_PLAYLIST As String = "鬝0157_鬩10177_21040_24187员"
End Class
End Namespace
