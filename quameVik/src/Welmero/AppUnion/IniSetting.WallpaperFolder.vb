Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class IniSetting

    ''' <summary>The folder downloaded wallpapers go to (the setting, else the program's wallpaper folder).</summary>
    Public Shared Function GetDownloadWallpaperFolder() As String
        Dim strFolder As String = IniClass.GetIniSectionKey("Folder", "DownloadWallpaperFolder", Folder.ConfigIniFile)
        If String.IsNullOrEmpty(strFolder) Then
            strFolder = Folder.WallPaperFolder
        End If
        Folder.CheckFolder(strFolder)
        Return strFolder
    End Function

End Class
End Namespace
