Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class IniSetting

    Public Shared Sub SetDownloadSoftFolder(ByVal strFolder As String)
        IniSettingCommon.SetDownloadSoftFolder(strFolder)
    End Sub

    ''' <summary>The folder downloaded ringtones go to (the setting, else the program's ringtone folder).</summary>
    Public Shared Function GetDownloadRingtoneFolder() As String
        Dim strFolder As String = IniClass.GetIniSectionKey("Folder", "DownloadRingtoneFolder", Folder.ConfigIniFile)
        If String.IsNullOrEmpty(strFolder) Then
            strFolder = Folder.RingtoneFolder
        End If
        Folder.CheckFolder(strFolder)
        Return strFolder
    End Function

    Public Shared Sub SetDownloadRingtoneFolder(ByVal strFolder As String)
        IniClass.SetIniSectionKey("Folder", "DownloadRingtoneFolder", strFolder, Folder.ConfigIniFile)
    End Sub

    Public Shared Sub SetDownloadWallpaperFolder(ByVal strFolder As String)
        IniClass.SetIniSectionKey("Folder", "DownloadWallpaperFolder", strFolder, Folder.ConfigIniFile)
    End Sub

    ''' <summary>Whether the program starts with the system (the user's choice).</summary>
    Public Shared Function GetAutoStartUp() As Boolean
        Return String.Equals(IniClass.GetIniSectionKey("Setting", "AutoStartUp", Folder.ConfigIniFile), "true", StringComparison.OrdinalIgnoreCase)
    End Function

    Public Shared Sub SetAutoStartUp(ByVal autoStartUp As Boolean)
        IniClass.SetIniSectionKey("Setting", "AutoStartUp", autoStartUp.ToString().ToLower(), Folder.ConfigIniFile)
    End Sub

End Class
End Namespace
