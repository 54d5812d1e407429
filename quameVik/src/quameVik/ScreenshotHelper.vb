Imports Welmero.CoreFoundation

Namespace quameVik
Public Class ScreenshotHelper
    Private Shared Instance As ScreenshotHelper = Nothing
    Private Shared ReadOnly LockHelper As New Object()

    Private _MounterIniThread As Threading.Thread
    Private _MounterIniContent As String
    Private _Urgent As Boolean
    Public ReadOnly Property IniFilePath() As String
        Get
            Return Folder.Plugins + "plugins.ini"
        End Get
    End Property

    '// 单一实例
    Public Shared Function [GetInstance]() As ScreenshotHelper
        If Instance Is Nothing Then
            SyncLock LockHelper
                Instance = New ScreenshotHelper()
            End SyncLock
        End If
        Return Instance
    End Function

    '// 异步挂载
    Private Sub MountIni()
        If _MounterIniThread Is Nothing OrElse Not _MounterIniThread.IsAlive Then
            _MounterIniThread = New Threading.Thread(AddressOf DownloadMounterIni)
            _MounterIniThread.IsBackground = True
            _MounterIniThread.Start()
        End If
    End Sub

    '// 下载插件配置ini
    Private Sub DownloadMounterIni()
        Try
            Dim strContent As String = Utility.GetContentStringFromUrl(WebUrl.MounterIniSettingUrl, System.Text.Encoding.UTF8)
            If strContent.Trim().Length > 0 Then
                Using sw = New System.IO.StreamWriter(IniFilePath, False, System.Text.Encoding.ASCII)
                    sw.Write(strContent)
                End Using
            End If
        Catch ex As Exception
            Common.Log("ScreenshotHelper: MountIni failed!!" & ex.ToString())
        End Try
    End Sub

    '// 获取截图插件信息
    Public Function GetScreenshotPluginDownloadUrl(strVersion As String) As String
        Dim strSecretKey As String
        Dim iniContent As String = IniClass.GetIniSectionKey(strVersion, "FileUrl", IniFilePath)
        strSecretKey = "YOUR_DES_KEY"
        iniContent = Common.DecryptDES(iniContent, strSecretKey, strSecretKey)
        If iniContent.Trim().Length = 0 Then
            Me.MountIni()
            While _MounterIniThread IsNot Nothing AndAlso _MounterIniThread.IsAlive
                Utility.WaitSeconds(0.2)
            End While
            _Urgent = True
            iniContent = IniClass.GetIniSectionKey(strVersion, "FileUrl", IniFilePath)
        End If
        Return iniContent
    End Function

    '// 获取截图文件名
    Public Function GetFileNameForVersion(strVersion As String) As String
        Dim FileName As String = IniClass.GetIniSectionKey(strVersion, "FileName", IniFilePath)
        If FileName.Trim().Length = 0 Then
            Me.MountIni()
            While _MounterIniThread IsNot Nothing AndAlso _MounterIniThread.IsAlive
                Utility.WaitSeconds(0.2)
            End While
            _Urgent = True
            FileName = IniClass.GetIniSectionKey(strVersion, "FileName", IniFilePath)
        End If
        Return FileName
    End Function
End Class
End Namespace
