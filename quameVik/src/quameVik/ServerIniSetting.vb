Imports System.IO
Imports System.Threading
Imports System.Text

Namespace quameVik
    Public Class ServerIniSetting
        ''' <summary>
        ''' Full path of the settings INI file in the user's document folder, fixed once by the
        ''' shared constructor and read by every lookup below.
        ''' </summary>
        Private Shared ServeriTunesListPath As String = ""
        Private Shared m_ServerUpdaterThread As Thread
        ''' <summary>
        ''' Starts as True and keeps the last recognised channel value, so an empty or unrecognised
        ''' INI entry returns whatever was set before.
        ''' </summary>
        Private Shared _BackUp As Boolean = True

        Private Shared m_iTunesUrl As String = String.Empty
        Private Shared m_iTunesDriverUrl As String = String.Empty


        ''' <summary>
        ''' Runs on first use of the class: the path must be set before the thread starts, because
        ''' the thread writes to it. A lookup made right after this may still read the file left by
        ''' an earlier run.
        ''' </summary>
        Shared Sub New()
            ServeriTunesListPath = Welmero.CoreFoundation.Folder.DocumentFolder & "\iTunes.ini"
            InitServerUpdaterThread()
        End Sub

        Private Shared Sub InitServerUpdaterThread()
            Dim _Th As Thread
            m_ServerUpdaterThread = New Thread(AddressOf ServerUpdaterThreadProc)
            _Th = m_ServerUpdaterThread
            ' A background thread does not keep the process alive if the download is still pending
            ' at exit.
            _Th.IsBackground = True
            _Th.Start()
        End Sub


        ''' <summary>
        ''' Fetches the server settings as UTF-8 text and overwrites the local INI with it as ASCII.
        ''' Null or empty content leaves the existing file as it is, and write errors are swallowed.
        ''' </summary>
        Private Shared Sub ServerUpdaterThreadProc()
            Dim VerOnServer As String = Welmero.CoreFoundation.Utility.GetContentStringFromUrl(Welmero.CoreFoundation.WebUrl.ServerSettingsUrl, Encoding.UTF8)
            Try
                If Not String.IsNullOrEmpty(VerOnServer) Then
                    Using HttpHostListWriter As New StreamWriter(ServeriTunesListPath, False, System.Text.Encoding.ASCII)
                        HttpHostListWriter.Write(VerOnServer)
                    End Using
                End If
            Catch ex As Exception
            End Try
        End Sub

        Public Shared Function GetAppInfoFromiTunes() As Boolean
            ' Trimmed and compared case-insensitively: " ITunes " gives False, "Backup" gives
            ' True, and any other text keeps the previous result.
            Dim channel As String = Welmero.CoreFoundation.IniClass.GetIniSectionKey("Control", "Md5", ServeriTunesListPath)
            If channel.Trim().Length > 0 Then
                If channel.Trim().ToLower() = "backup" Then
                    _BackUp = True
                ElseIf channel.Trim().ToLower() = "itunes" Then
                    _BackUp = False
                End If
            End If
            Return _BackUp
        End Function


        Public Shared Function GetiTunesUrl() As String
            Dim index As String
            index = CStr(IIf(Welmero.CoreFoundation.Common.IsOS_Of_64Bit(), "iTunes64", "iTunes "))
            Dim url As String
            url = Welmero.CoreFoundation.IniClass.GetIniSectionKey("iTunesUrl", index, ServeriTunesListPath)
            ' A non-empty INI value replaces the cached URL. Otherwise the value from an earlier
            ' call is reused, and the built-in default for the OS bitness is used only if none was
            ' ever found.
            If Not String.IsNullOrEmpty(url) Then
                m_iTunesUrl = url
            End If
            If String.IsNullOrEmpty(m_iTunesUrl) Then
                If Welmero.CoreFoundation.Common.IsOS_Of_64Bit() Then
                    m_iTunesUrl = "http://download.example/files/iTunes64Setup.exe"
                Else
                    m_iTunesUrl = "http://download.example/files/iTunesSetup.exe"
                End If
            End If
            Return m_iTunesUrl
        End Function

        Public Shared Function GetiTunesDriverUrl() As String
            Dim value As String = String.Empty

            ' Follows the same pattern as GetiTunesUrl, with separate cached state.
            value = CStr(IIf(Welmero.CoreFoundation.Common.IsOS_Of_64Bit(), "DRIVER64", "DRIVER32"))
            value = Welmero.CoreFoundation.IniClass.GetIniSectionKey("iTunesUrl", value, ServeriTunesListPath)
            If Not String.IsNullOrEmpty(value) Then
                m_iTunesDriverUrl = value
            End If
            If String.IsNullOrEmpty(m_iTunesDriverUrl) Then
                If Welmero.CoreFoundation.Common.IsOS_Of_64Bit() Then
                    m_iTunesDriverUrl = "http://download.example/files/DRIVER64.exe"
                Else
                    m_iTunesDriverUrl = "http://download.example/files/DRIVER32.exe"
                End If
            End If

            Return m_iTunesDriverUrl
        End Function


    End Class

End Namespace
