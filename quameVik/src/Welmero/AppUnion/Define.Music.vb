Namespace Welmero.AppUnion
''' <summary>The local music page's search kinds (its search menu hands one to the search) and its song file types.</summary>
Partial Public NotInheritable Class Define
    Public Const keydefault As String = "default"
    Public Const key_title As String = "title"
    Public Const key_artist As String = "artist"
    Public Const key_album As String = "album"
    Public Const filetype_m4a As String = ".m4a"
    Public Const filetype_m4p As String = ".m4p"
End Class
End Namespace
