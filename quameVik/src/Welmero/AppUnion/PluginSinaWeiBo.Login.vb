Namespace Welmero.AppUnion
Partial Public Class PluginSinaWeiBo

    ''' <summary>Raised once the micro-blog account signed in (never here: sign-in is refused).</summary>
    Public Event SueccessLoginSinaWeiBo()

    ''' <summary>Raised with the picture a page shares once the account signed in (never here).</summary>
    Public Event ShareSinaWeiboHandle(ByVal sender As Object, ByVal e As Welmero.Components.ImageEventArgs)

    ''' <summary>Another name of SetTextImgHander.</summary>
    Public Sub SetWeiBoCallback(ByVal handler As Welmero.Components.SinaWeiBoHandler)
        Me.SetTextImgHander(handler)
    End Sub

    ''' <summary>Signs in to share: the stand-in refuses, as Show does.</summary>
    Public Sub LoginSinaWeiBo()
        Me.Show()
    End Sub

End Class
End Namespace
