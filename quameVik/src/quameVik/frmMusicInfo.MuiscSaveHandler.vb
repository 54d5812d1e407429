' Declares, inside the partial form class, a delegate type for save callbacks that receive a
' sender, a MusicInfo and two Boolean flags.
Imports Welmero.CoreFoundation
Imports System.Drawing.Drawing2D

Namespace quameVik
Partial Public Class frmMusicInfo
    Inherits Welmero.Components.tbBaseGuiForm

    Public Delegate Sub MuiscSaveHandler(ByVal sender As Object, ByVal info As MusicInfo, ByVal isShowMessage As Boolean, ByVal ifSaveToAlbum As Boolean)
End Class
End Namespace
