Namespace quameVik

''' <summary>The language keys the media page (frmMediaBase) names its buttons and menu items by.</summary>
Public Class Constants
    Public Const lngDeviceLoadToolTip As String = "lngDeviceLoadToolTip"
    Public Const lngImport As String = "lngImport"
    Public Const lngExport As String = "lngExport"
    Public Const lngCorrectionMusicLRC As String = "lngCorrectionMusicLRC"
    Public Const lngCorrectionMusicID3 As String = "lngCorrectionMusicID3"
    Public Const lngPlay As String = "lngPlay"
    Public Const lngRefresh As String = "lngRefresh"
    Public Const lngCheck As String = "lngCheck"
End Class

End Namespace
