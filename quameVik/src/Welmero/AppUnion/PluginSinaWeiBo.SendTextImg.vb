Namespace Welmero.AppUnion
Partial Public Class PluginSinaWeiBo
    ''' <summary>Another name of SetWeiBoContent (BaseMusicForm shares a cover with it).</summary>
    Public Sub SendTextImg(ByVal text As String, ByVal imagePath As String, ByVal action As Welmero.Components.ScoreAction, ByVal scoreType As String)
        SetWeiBoContent(text, imagePath, action, scoreType)
    End Sub
End Class
End Namespace
