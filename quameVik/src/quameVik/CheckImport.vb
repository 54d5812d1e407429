Imports Welmero.CoreFoundation
Imports System.Data.SQLite
Imports System.IO
Imports System.Threading

Namespace quameVik
Public Class CheckImport

#Region "缓存变量"

    Private Shared oldFilesFolder As String = String.Empty

    Private Shared needCheckNewDB As Boolean = False


#End Region

#Region "Public Method"

    ''' <summary>
    ''' Runs once before the class is first used, so the backup folder exists before any File.Move
    ''' into it.
    ''' </summary>
    Shared Sub New()
        oldFilesFolder = Welmero.CoreFoundation.Folder.DocumentFolder & Config.DataFolder
        Welmero.CoreFoundation.Folder.CheckFolder(oldFilesFolder)
    End Sub

    Public Shared Function CheckDB() As Boolean
        Dim dbFile As String
        If needCheckNewDB Then
            Return False
        End If
        ' Only this branch can report old data; elsewhere CheckDB always returns False. A miss
        ' sets needCheckNewDB so later calls skip the file checks.
        If Welmero.CoreFoundation.Common.RunInChina Then
            dbFile = String.Empty
            dbFile = Welmero.CoreFoundation.Folder.DocumentFolder & Config.DataDB_FileName
            If System.IO.File.Exists(dbFile) Then
                Return True
            End If
            dbFile = Welmero.CoreFoundation.Folder.DocumentFolder & Config.DataDB_FileName
            If System.IO.File.Exists(dbFile) Then
                Return True
            End If
            dbFile = Welmero.CoreFoundation.Folder.DocumentFolder & Config.DataDBOfAppStore_FileName
            If System.IO.File.Exists(dbFile) Then
                Return True
            End If
            needCheckNewDB = True
            Return False
        End If
        Return False
    End Function

    Public Shared Sub Import()
        Const TimeOutSeconds As Integer = 20
        ' This is set before the thread starts, so CheckDB returns False from here on and the
        ' import is offered only once per run.
        needCheckNewDB = True
        Dim importThread As New Threading.Thread(AddressOf DoImport)
        importThread.IsBackground = True
        importThread.Start()
        Application.DoEvents()
        Dim startTime As DateTime = Now
        ' Poll instead of Join so the UI thread keeps pumping messages while waiting. After twenty
        ' seconds the loop gives up, but the import thread keeps running. As a background thread,
        ' it will not hold the process open at exit.
        While importThread.IsAlive
            Dim spanTime As TimeSpan = Now.Subtract(startTime)
            If spanTime.TotalSeconds >= TimeOutSeconds Then
                Exit While
            End If
            Threading.Thread.Sleep(50)
            Application.DoEvents()
        End While
    End Sub

#End Region

#Region "Private Method"

    Private Shared Sub DoImport()
        ' Each step catches its own errors, so one failing step does not stop the next.
        Try
            ImportMusicDB()
            ImportDownloadDB()
            MoveWallPaperSettings()
        Catch exp As Exception
            Welmero.CoreFoundation.Common.LogException(exp.ToString, "welmero.log")
        End Try
    End Sub

    Private Shared Sub ImportMusicDB()
        Dim oldDBFile As String
        oldDBFile = String.Empty
        oldDBFile = Welmero.CoreFoundation.Folder.DocumentFolder & Config.DataDB_FileName
        If Not System.IO.File.Exists(oldDBFile) Then
            Return
        End If
        Try
            Dim musicDataDB As MusicDB = MusicDB.Instance()
            Dim oldConn As SQLiteConnection = Welmero.CoreFoundation.SQLiteClass.CreateConnectionFromFile(oldDBFile)
            ' Without a connection nothing is imported, and the old file stays for the next start.
            If oldConn Is Nothing Then
                Return
            End If
            Dim musicList As List(Of MusicInfo) = Nothing
            Dim monitoredFolderList As List(Of FolderInfo) = Nothing
            Dim favoritePathList As Dictionary(Of String, Boolean) = Nothing
            ' All old data is read and the connection closed before inserting. The file is moved
            ' only after all three inserts succeed, so an exception leaves it in place and logged.
            Try
                musicList = musicDataDB.GetAll_MusicInfo_Old(oldConn)
                monitoredFolderList = musicDataDB.GetAll_MonitoredFolder_Old(oldConn)
                favoritePathList = musicDataDB.Get_FavoritePath_Old(oldConn)
            Finally
                oldConn.Close()
            End Try
            musicDataDB.Insert_MusicInfo(musicList)
            musicDataDB.Insert_MonitoredFolder(monitoredFolderList)
            musicDataDB.Insert_FavoritePath_Old(favoritePathList)
            musicList.Clear()
            monitoredFolderList.Clear()
            favoritePathList.Clear()
            ' The name allows one backup per day. If today's backup already exists, File.Move
            ' throws and the old database stays where it is.
            System.IO.File.Move(oldDBFile, oldFilesFolder & String.Format("{0}.bak", Date.Now.ToString("yyyy-MM-dd")))
        Catch exp As Exception
            Welmero.CoreFoundation.Common.LogException(exp.ToString, "CheckImport.log")
        End Try
    End Sub

    Private Shared Sub ImportDownloadDB()
        Dim oldDBFile As String
        oldDBFile = String.Empty
        oldDBFile = Welmero.CoreFoundation.Folder.DocumentFolder & Config.MultiThreadDownloadBackupDB_FileName
        If Not System.IO.File.Exists(oldDBFile) Then
            Return
        End If
        Try
            Dim downloadDB As MultiThreadDownloadDB = MultiThreadDownloadDB.GetInstance()
            Dim oldConn As SQLiteConnection = Welmero.CoreFoundation.SQLiteClass.CreateConnectionFromFile(oldDBFile)
            If oldConn Is Nothing Then
                Return
            End If

            Dim oldDownloadTaskList As List(Of MultiThreadDownloadItemInfo) = Nothing
            Try
                oldDownloadTaskList = downloadDB.GetAll_Task_Old(oldConn)
            Finally
                oldConn.Close()
            End Try
            downloadDB.Insert_Task(oldDownloadTaskList)
            oldDownloadTaskList.Clear()

            System.IO.File.Move(oldDBFile, oldFilesFolder & String.Format(Config.MultiThreadDownloadBackupDB_MoveTo_FileName, Date.Now.ToString("yyyy-MM-dd")))
        Catch exp As Exception
            Welmero.CoreFoundation.Common.LogException(exp.ToString, "CheckImport.log")
        End Try
    End Sub

    Private Shared Sub MoveWallPaperSettings()
        MoveFile(Folder.DocumentFolder & Config.WallPaperSettingLocalPath, oldFilesFolder & String.Format(Config.WallPaperSettingLocalPath_MoveTo, Date.Now.ToString("yyyy-MM-dd")))
        MoveFile(Folder.DocumentFolder & Config.WallPaperSettingLocalPath, oldFilesFolder & String.Format(Config.WallPaperSettingLocalPath_MoveTo, Date.Now.ToString("yyyy-MM-dd")))

        Dim wppapersettingsFolder As String = Folder.WallPaperFolder & "Settings"
        Dim moveToFolder As String = Folder.WallPaperFolder & "Settings_OldFiles"
        If Not System.IO.Directory.Exists(moveToFolder) Then
            Return
        End If
        Dim oldFileArray() As String = System.IO.Directory.GetFiles(moveToFolder)
        For Each item As String In oldFileArray
            MoveFile(item, IO.Path.Combine(wppapersettingsFolder, IO.Path.GetFileName(item)))
        Next
        ' Deletes recursively, including any file whose move failed, because MoveFile only logs
        ' errors.
        System.IO.Directory.Delete(moveToFolder, True)
    End Sub

    Private Shared Sub MoveFile(ByVal oldFilePath As String, ByVal newFilePath As String)
        Try
            ' A missing source is skipped. Failures are logged rather than thrown, so the
            ' remaining moves still run.
            If File.Exists(oldFilePath) Then
                File.Move(oldFilePath, newFilePath)
            End If
        Catch exp As Exception
            Welmero.CoreFoundation.Common.LogException(exp.ToString)
        End Try
    End Sub

#End Region


End Class
End Namespace
