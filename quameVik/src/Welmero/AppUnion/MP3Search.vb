Imports System.Text
Imports System.Text.RegularExpressions
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
''' <summary>Finds the song file behind a music site's page.</summary>
Public Class MP3Search

    ''' <summary>The first .mp3 address the page links to; the address itself when it is one; "" when there is none.</summary>
    Public Shared Function GetMP3UrlFromBaidu(ByVal strUrl As String) As String
        If String.IsNullOrEmpty(strUrl) Then Return ""
        If IO.Path.GetExtension(New Uri(strUrl).AbsolutePath).ToLower() = ".mp3" Then Return strUrl
        Dim html As String = Common.GetContentStringFromUrl(strUrl, Encoding.UTF8, 20000)
        Dim m As Match = Regex.Match(html, "href\s*=\s*[""']?(?<url>[^""'\s>]+\.mp3)", RegexOptions.IgnoreCase)
        If Not m.Success Then Return ""
        Return New Uri(New Uri(strUrl), System.Web.HttpUtility.HtmlDecode(m.Groups("url").Value)).ToString()
    End Function

End Class
End Namespace
