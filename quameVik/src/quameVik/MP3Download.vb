' Builds download descriptors for music: each source-specific function first turns its input into
' a final URL, then hands it to Download, which fills in name, folder and resource fields. An
' empty or null final URL yields Nothing instead of a descriptor, so callers must check the
' result.
Imports System.Web.HttpUtility

Namespace quameVik
''' <summary>
''' 提供下载歌曲等资源的简易方式,供临时下载时使用
''' </summary>
Public Class MP3Download

    ''' <summary>
    ''' 可直接使用
    ''' </summary>
    Public Shared Function Download(ByVal strUrl As String, ByVal strName As String, Optional ByVal strDescription As String = "") As Welmero.CoreFoundation.MultiThreadDownloadItemInfo
        Dim dif As Welmero.CoreFoundation.MultiThreadDownloadItemInfo = Nothing
        If Not String.IsNullOrEmpty(strUrl) Then
            dif = New Welmero.CoreFoundation.MultiThreadDownloadItemInfo
            dif.Url = strUrl
            ' Appends .mp3 unless the extension already is .mp3 in any case: "song" becomes
            ' "song.mp3", while "a.MP3" stays as is.
            dif.Name = strName & IIf(IO.Path.GetExtension(strName).ToLower = ".mp3", "", ".mp3")
            dif.SaveFolder = IniSetting.GetDownloadMusicFolder
            dif.Type = Welmero.CoreFoundation.ResourceType.m4a
            dif.Category = "m4a"
            dif.Description = strDescription
            dif.[Class] = Welmero.CoreFoundation.ResourceClass.Music
        End If
        Return dif
    End Function

    ''' <summary>
    ''' 可直接使用
    ''' </summary>
    Public Shared Function DownloadFromBaidu(ByVal strUrl As String, ByVal strName As String) As Welmero.CoreFoundation.MultiThreadDownloadItemInfo

        ' Resolves the given page address into the actual file address before building the
        ' descriptor.
        Dim strFinalUrl As String = MP3Search.GetMP3UrlFromBaidu(strUrl)
        Return Download(strFinalUrl, strName)
    End Function

    ''' <summary>
    ''' 可直接使用
    ''' </summary>
    Public Shared Function DownloadFromSOSO(ByVal strUrl As String, ByVal strName As String) As Welmero.CoreFoundation.MultiThreadDownloadItemInfo

        Dim strFinalUrl As String = strUrl
        Return Download(strFinalUrl, strName)
    End Function

    ''' <summary>
    ''' 可直接使用
    ''' </summary>
    Public Shared Function DownloadFromGoogle(ByVal strCode As String, ByVal strName As String) As Welmero.CoreFoundation.MultiThreadDownloadItemInfo

        ' An unresolved code gives an empty string, so Download returns Nothing.
        Dim strFinalUrl As String = ShowGoogleCheckCodeForm(strCode) & ""
        Return Download(strFinalUrl, strName)
    End Function

    Public Shared Function ShowGoogleCheckCodeForm(strCode As String) As String
        Dim url As String = ""
        url = Welmero.CoreFoundation.Common.AnalyseSongAddressByCode(strCode)

        ' A bare "m4a" result, compared case-insensitively, is treated as no address found.
        If url.ToLower = "m4a" Then
            url = ""
        End If
        Return url
    End Function
End Class
End Namespace
