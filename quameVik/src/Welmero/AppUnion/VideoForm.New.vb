Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class VideoForm

    ''' <summary>The video page of the resource center (funcWebSite): it opens when its tree node is chosen.</summary>
    Public Sub New(ByVal application As IApplication, ByVal key As FunctionKey, ByVal name As String)
        Me.New()
        _application = application
        Me.Name = name
        Me.Language = application.Language
        AddHandler application.MainTreeView.SelectedIndexChanged, AddressOf pnlMain_SelectIndexChanged
    End Sub

    ''' <summary>What the thumbnail thread of a video download needs: the picture's address and the name to save it under.</summary>
    Private Class ThreadParaDownLoadPic
        Public ReadOnly PicURL As String
        Public ReadOnly FileName As String

        Public Sub New(ByVal picUrl As String, ByVal fileName As String)
            Me.PicURL = picUrl
            Me.FileName = fileName
        End Sub
    End Class

End Class
End Namespace
