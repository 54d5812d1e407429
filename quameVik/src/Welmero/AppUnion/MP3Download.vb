' Builds download-item descriptors for MP3 files from several sources. Each source-specific
' function first resolves its input to a direct URL, then hands it to Download. Download fills in
' the file name, the music folder, the type and the category. The Google path may block on a modal
' check-code dialog before any item exists.
Imports System.Windows.Forms

Namespace Welmero.AppUnion

Public Class MP3Download
    Public Shared Function Download(ByVal strUrl As String, ByVal strName As String, _
                                    Optional ByVal strDescription As String = "") _
                            As Welmero.CoreFoundation.MultiThreadDownloadItemInfo


        ' An empty or missing URL yields Nothing instead of an item. Failed lookups and a
        ' cancelled dialog reach callers this way, so callers must check.
        If String.IsNullOrEmpty(strUrl) Then
            Return Nothing
        End If

        Dim item As New CoreFoundation.MultiThreadDownloadItemInfo
        item.Url = strUrl
        ' ".mp3" is appended unless the extension already matches, ignoring case: "Song" becomes
        ' "Song.mp3", while "Song.MP3" stays unchanged.
        item.Name = strName & IIf(System.IO.Path.GetExtension(strName).ToLower = ".mp3", "", ".mp3")
        item.SavePath = IniSetting.GetDownloadMusicFolder()
        item.Type = Welmero.CoreFoundation.ResourceType.Files
        item.Category = "最近听的音乐"
        item.Description = strDescription
        item.Class = Welmero.CoreFoundation.ResourceClass.Resource

        Return item
    End Function

    Public Shared Function DownloadFromBaidu(ByVal strUrl As String, ByVal strName As String) _
                          As Welmero.CoreFoundation.MultiThreadDownloadItemInfo


        Dim strDownloadUrl As String
        strDownloadUrl = MP3Search.GetMP3UrlFromBaidu(strUrl)

        Return MP3Download.Download(strDownloadUrl, strName)
    End Function


    Public Shared Function DownloadFromSOSO(ByVal strUrl As String, ByVal strName As String) _
                        As Welmero.CoreFoundation.MultiThreadDownloadItemInfo


        Dim strDownloadUrl As String
        strDownloadUrl = strUrl
        Return MP3Download.Download(strDownloadUrl, strName)
    End Function

    Public Shared Function DownloadFromGoogle(ByVal strCode As String, ByVal strName As String, _
                                              ByVal app As Welmero.Components.IApplication) _
                                                    As Welmero.CoreFoundation.MultiThreadDownloadItemInfo

        Dim strDownloadUrl As String
        ' Appending "" turns a Nothing from a cancelled dialog into an empty string, which
        ' Download then rejects.
        strDownloadUrl = ShowGoogleCheckCodeForm(strCode, app) + ""

        Return MP3Download.Download(strDownloadUrl, strName)
    End Function

    Public Shared Function ShowGoogleCheckCodeForm(ByVal strCode As String, ByVal app As Welmero.Components.IApplication) As String
        Dim strAddress As String = ""

        strAddress = CoreFoundation.Common.AnalyseSongAddressByCode(strCode)

        ' The marker "download attention", compared ignoring case, means the address must come
        ' from the check-code form instead.
        If (strAddress.ToLower() = "download attention") Then
            strAddress = ""

            Dim form As New CheckCodeGoogle(app, strCode)
            If (form.ShowDialog <> DialogResult.OK) Then
                Return Nothing
            End If
            strAddress = form.DownloadUrl
        End If


        Return strAddress
    End Function

End Class
End Namespace
