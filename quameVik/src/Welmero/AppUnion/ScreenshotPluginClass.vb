Imports System
Imports System.Text
Imports System.IO
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion

Public Class ScreenshotPluginClass

    Private Shared sm_instance As ScreenshotPluginClass = Nothing
    Private Shared ReadOnly mutx As New Object

    Private m_processThreadGetContent As System.Threading.Thread = Nothing
    Private m_strIniContent As String
    Private m_blIsThreadRunning As Boolean

    Private Sub New()
    End Sub

    Public ReadOnly Property IniFilePath() As String
        Get
            Return Folder.Plugins & "pluginsversion.ini"
        End Get
    End Property

    Public Shared Function GetInstance() As ScreenshotPluginClass
        If sm_instance Is Nothing Then
            SyncLock mutx
                sm_instance = New ScreenshotPluginClass()
            End SyncLock
        End If
        Return sm_instance
    End Function

    '<summary>
    'Get the plugin download url from server asynchronized
    '</summary>
    Private Sub ThreadStartGetIni()
        If m_processThreadGetContent IsNot Nothing AndAlso m_processThreadGetContent.ThreadState <> Threading.ThreadState.Stopped Then
            Return
        End If
        m_processThreadGetContent = New Threading.Thread(AddressOf DownFile)

        With m_processThreadGetContent
            .IsBackground = True
            .Start()
        End With
    End Sub

    Private Sub DownFile()
        Try
            Dim strUrl As String = WebUrl.MounterIniSettingUrl
            Dim strContent As String = Common.GetContentStringFromUrl(strUrl, Encoding.UTF8)
            If strContent.Trim.Length > 0 Then
                Using sw As New StreamWriter(Me.IniFilePath, False, System.Text.Encoding.ASCII)
                    sw.Write(strContent)
                End Using
            End If
        Catch ex As Exception
            Common.Log("Download plugin ini file failed. Error: " & ex.ToString)
        End Try
    End Sub

    '<summary>
    'Get the plugin download url
    '</summary>
    Public Function GetScreenshotPluginDownloadUrl(ByVal strVersion As String) As String
        Dim url As String = IniClass.GetIniSectionKey(strVersion, "url", Me.IniFilePath)
        Dim strKey As String = "YOUR_DES_KEY"
        url = Common.DecryptDES(url, strKey, strKey)
        If url.Trim.Length = 0 Then
            ThreadStartGetIni() '' get the latest content from server
            While m_processThreadGetContent IsNot Nothing AndAlso m_processThreadGetContent.IsAlive
                Utility.WaitSeconds(0.2)
            End While
            m_blIsThreadRunning = True
            url = IniClass.GetIniSectionKey(strVersion, "url", Me.IniFilePath)
            url = Common.DecryptDES(url, strKey, strKey)
        End If
        Return url
    End Function
    '<summary>
    'Get the plugin file name for specific version
    '</summary>
    Public Function GetFileNameForVersion(ByVal strVersion As String) As String
        Dim strResult As String = IniClass.GetIniSectionKey(strVersion, "filename", Me.IniFilePath)
        If strResult.Trim.Length = 0 Then
            ThreadStartGetIni() '' update cache from server
            While m_processThreadGetContent IsNot Nothing AndAlso m_processThreadGetContent.IsAlive
                Utility.WaitSeconds(0.2)
            End While
            m_blIsThreadRunning = True
            strResult = IniClass.GetIniSectionKey(strVersion, "filename", Me.IniFilePath)
        End If
        Return strResult
    End Function
End Class
End Namespace
