Imports System.Text
Imports System.Web
Imports System.Xml
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
''' <summary>
''' Looks lyrics up by artist and title on the lyrics search service (at the program's server,
''' WebUrl.ServerHost): the search answers a list of &lt;lrc url=...&gt; entries; the first one's
''' text is downloaded.
''' </summary>
Public Class QianQianLrcer
    Private Const SearchPath As String = "/music/lrc/search?artist={0}&title={1}"

    ''' <summary>The .lrc text of the first song that fits, or "" when none does or the service fails.</summary>
    Public Function DownloadLrc(ByVal artist As String, ByVal title As String) As String
        Try
            If String.IsNullOrEmpty(title) Then Return ""
            Dim url As String = WebUrl.ServerHost & String.Format(SearchPath, HttpUtility.UrlEncode(artist & ""), HttpUtility.UrlEncode(title))
            Dim answer As String = Common.GetContentStringFromUrl(url, Encoding.UTF8)
            If String.IsNullOrEmpty(answer) Then Return ""
            Dim doc As New XmlDocument()
            doc.LoadXml(answer)
            Dim node As XmlElement = TryCast(doc.SelectSingleNode("//lrc[@url]"), XmlElement)
            If node Is Nothing Then Return ""
            Return Common.GetContentStringFromUrl(node.GetAttribute("url"), Encoding.UTF8) & ""
        Catch ex As Exception
            Common.Log("QianQianLrcer.DownloadLrc " & ex.Message)
            Return ""
        End Try
    End Function
End Class
End Namespace
