Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class IniSetting

    ''' <summary>The folder of the user's music library (the setting, else the user's music folder).</summary>
    Public Shared Function GetMusicFolder() As String
        Dim strFolder As String = IniClass.GetIniSectionKey("Folder", "MusicFolder", Folder.ConfigIniFile)
        If String.IsNullOrEmpty(strFolder) Then
            strFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
        End If
        Return strFolder
    End Function

    Public Shared Sub SetMusicFolder(ByVal strFolder As String)
        IniClass.SetIniSectionKey("Folder", "MusicFolder", strFolder, Folder.ConfigIniFile)
    End Sub

    ''' <summary>The folder converted and exported files are written to.</summary>
    Public Shared Sub SetOutputFolder(ByVal strFolder As String)
        IniClass.SetIniSectionKey("Folder", "OutputFolder", strFolder, Folder.ConfigIniFile)
    End Sub

    ''' <summary>The folder the user chose last (folder dialogs open there).</summary>
    Public Shared Sub SetLastSelectedFolder(ByVal strFolder As String)
        IniClass.SetIniSectionKey("Folder", "LastSelectedFolder", strFolder, Folder.ConfigIniFile)
    End Sub

    ''' <summary>Whether the carrier button of the More page shows its "new" mark (until the user opened the carrier screen once).</summary>
    Public Shared Function GetCarrierShowNew() As Boolean
        Return IniClass.GetIniSectionKey("Carrier", "ShowNew", Folder.ConfigIniFile) <> "False"
    End Function

    ''' <summary>The user opened the carrier screen: its button shows no "new" mark any more.</summary>
    Public Shared Sub SetCarrierShowNew()
        IniClass.SetIniSectionKey("Carrier", "ShowNew", "False", Folder.ConfigIniFile)
    End Sub

End Class
End Namespace
