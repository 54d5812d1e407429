Namespace quameVik
''' <summary>
''' The files an earlier install kept in the documents folder, which the start imports once
''' (CheckImport), and where they are kept after the import (in DataFolder, one copy a day).
''' </summary>
Public NotInheritable Class Config

    ''' <summary>The folder (under the documents folder) the imported files are moved to.</summary>
    Public Shared ReadOnly DataFolder As String = "OldFiles" & IO.Path.DirectorySeparatorChar

    ''' <summary>The earlier music database.</summary>
    Public Const DataDB_FileName As String = "Data.db"

    ''' <summary>The earlier app-store database.</summary>
    Public Const DataDBOfAppStore_FileName As String = "AppStore.db"

    ''' <summary>The earlier download database, and its name once moved ({0}: the day).</summary>
    Public Const MultiThreadDownloadBackupDB_FileName As String = "DownloadBackup.db"
    Public Const MultiThreadDownloadBackupDB_MoveTo_FileName As String = "DownloadBackup_{0}.bak"

    ''' <summary>The earlier wallpaper settings, and their name once moved ({0}: the day).</summary>
    Public Const WallPaperSettingLocalPath As String = "WallPaperSetting.ini"
    Public Const WallPaperSettingLocalPath_MoveTo As String = "WallPaperSetting_{0}.bak"

End Class
End Namespace
