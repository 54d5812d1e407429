Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class IniSetting

    ''' <summary>The folder app backups go to (frmDeviceAppBackup); the library's backup folder until one is chosen.</summary>
    Public Shared Function GetBackupFolder() As String
        Dim strFolder As String = IniClass.GetIniSectionKey("Folder", "BackupFolder", Folder.ConfigIniFile)
        If String.IsNullOrEmpty(strFolder) Then strFolder = Folder.BackupFolder
        Return strFolder
    End Function

    Public Shared Sub SetBackupFolder(ByVal strFolder As String)
        IniClass.SetIniSectionKey("Folder", "BackupFolder", strFolder, Folder.ConfigIniFile)
    End Sub

End Class
End Namespace
