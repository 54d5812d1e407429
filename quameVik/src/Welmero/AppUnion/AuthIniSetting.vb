' Keeps an authorization version string that is fetched in the background from a remote INI and
' cached both in a shared field and in the local config INI. GetInstance creates the single
' instance and starts the download thread. The worker writes the downloaded text to a temp file,
' reads the version key from that file and hands it to SetAuthVersion. GetAuthVersion can be
' called before the download finishes, because it falls back to the config INI and then to a
' built-in default.
Imports System.IO
Imports System.Text
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Public Class AuthIniSetting

    Private Shared AuthIni_Instance As AuthIniSetting
    Private Shared ReadOnly lockInstance As New Object
    Private backupFileName As String
    Private myThread As Threading.Thread


    Private Shared iAuthVersion As String = ""

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The first call creates the instance and starts a download, and later calls return the stored
    ''' instance.
    ''' </summary>
    Public Shared Function GetInstance() As AuthIniSetting

        If AuthIni_Instance Is Nothing Then
            SyncLock lockInstance
                AuthIni_Instance = New AuthIniSetting
                AuthIni_Instance.GetIniFromServer()
            End SyncLock
        End If
        Return AuthIni_Instance
    End Function

    Public Sub GetIniFromServer()
        Dim targetThread As Threading.Thread = Nothing

        ' Clearing a finished thread lets a later call start a fresh download, while a running one
        ' blocks a second.
        If Not myThread Is Nothing Then
            If Not myThread.IsAlive Then
                myThread = Nothing
            End If
        End If


        If myThread Is Nothing Then
            myThread = New Threading.Thread(New Threading.ThreadStart(AddressOf DownloadThreadWorker))
            targetThread = Me.myThread
        End If


        If Not targetThread Is Nothing Then
            ' Background threads do not keep the process alive at exit.
            targetThread.IsBackground = True
            targetThread.Start()
        End If

    End Sub

    Private Sub DownloadThreadWorker()
        ' When this flag is set, the worker does nothing.
        If SecureStrings.Table.IsFlagSet(4328) Then
        Else
            Try
                Dim iniContent As String
                Dim url As String = SecureStrings.Table.GetString(356710)
                iniContent = Welmero.CoreFoundation.Common.GetContentStringFromUrl(url, Encoding.UTF8)

                If Not String.IsNullOrEmpty(iniContent) Then
                    Dim myAuthVersion As String

                    ' The temp file name is kept on the instance and reused, and the write
                    ' overwrites it because append is False.
                    If Me.backupFileName Is Nothing Then Me.backupFileName = Path.GetTempFileName()

                    Using sw As StreamWriter = New StreamWriter(Me.backupFileName, False, Encoding.ASCII)
                        sw.Write(iniContent)
                    End Using

                    myAuthVersion = IniClass.GetIniSectionKey(SecureStrings.Table.GetString(356804), SecureStrings.Table.GetString(356822), Me.backupFileName)

                    ' The temp file is deleted only when a version was found, so an empty key
                    ' leaves it on disk.
                    If Not String.IsNullOrEmpty(myAuthVersion) Then
                        SetAuthVersion(myAuthVersion)

                        Try
                            File.Delete(Me.backupFileName)
                        Catch
                        End Try
                    End If
                End If

            Catch ex As Exception
            End Try
        End If
    End Sub

    Public Shared Function GetAuthVersion() As String
        ' An empty field means no value is loaded yet, so each fallback runs only while the value
        ' is still empty.
        If iAuthVersion.Length = 0 Then
            iAuthVersion = IniClass.GetIniSectionKey(SecureStrings.Table.GetString(356848), SecureStrings.Table.GetString(356866), Welmero.CoreFoundation.Folder.ConfigIniFile)
        End If

        If iAuthVersion.Length = 0 Then
            iAuthVersion = SecureStrings.Table.GetString(356892)
        End If

        Return iAuthVersion
    End Function

    Public Shared Sub SetAuthVersion(strVersion As String)
        iAuthVersion = strVersion
        IniClass.SetIniSectionKey(SecureStrings.Table.GetString(356906), SecureStrings.Table.GetString(356924), strVersion, Welmero.CoreFoundation.Folder.ConfigIniFile)
    End Sub
End Class
End Namespace
