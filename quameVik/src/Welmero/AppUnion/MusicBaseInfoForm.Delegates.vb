' Declares delegate types for this form: two parameterless signatures, one of them returning
' Boolean, and a public handler that receives a sender, a MusicInfo and a message flag.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Namespace Welmero.AppUnion
Partial Public Class MusicBaseInfoForm
    Inherits Welmero.Components.tbBaseGuiForm
#Region "保存MP3的标签"

    Private Delegate Sub EndSaveMusicInfoDelegate()
    Private Delegate Function SaveMusicInfoDelegate() As Boolean
#End Region

#Region "保存歌曲的基本信息"
    Public Delegate Sub MuiscSaveHandler(ByVal sender As Object, ByVal info As MusicInfo, ByVal isShowMessage As Boolean)
#End Region
End Class
End Namespace
