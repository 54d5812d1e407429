Namespace quameVik
Partial Class frmMusicEdit
    Inherits Welmero.Components.tbBaseGuiForm

    Public Event PrevInfo As MusicInfoPrevOrNextHandler
    Public Event NextInfo As MusicInfoPrevOrNextHandler

    Private mNeedSync As Boolean

    Public Property NeedSync() As Boolean
        Get
            Return mNeedSync
        End Get
        Set(ByVal value As Boolean)
            mNeedSync = value
        End Set
    End Property
End Class
End Namespace
