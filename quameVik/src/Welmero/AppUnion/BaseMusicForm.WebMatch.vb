' Matches the current song against a web service and keeps the outcome in MainDB.
' WebMatchMusicInfo reads the stored match record for CurrentDownloadInfo and sends the wbMusic
' browser to a match page, a temporary album page or an album-creation page. webMatchComplete
' parses the result message that comes back, updates the song's tags and cover, saves them and
' raises m_GetAlbumImage. setNullRecord is called on both paths and stamps a placeholder record.
' CurrentDownloadInfo must be set before these methods run, and they all share it.
Imports System.IO
Imports System.Web
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion

Partial Public Class BaseMusicForm
    Inherits tbBaseGuiForm
    Private MainDB As MusicDB
    Private DownloadFromWeb As Boolean
    Private CurrentDownloadInfo As MusicInfo
    ''' <summary>
    ''' Callback raised with this form and the updated song after a successful match; Nothing means
    ''' no listener is attached.
    ''' </summary>
    Private m_GetAlbumImage As MuiscModHandler

    ''' <summary>
    ''' 获取网上的专辑图片
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub WebMatchMusicInfo()
        Dim Info As WebMatchInfo
        Dim dataTimeSpan As TimeSpan
        Try
            If Not CurrentDownloadInfo Is Nothing Then
                If CurrentDownloadInfo.FilePath.Length > 0 Then
                    DownloadFromWeb = False
                    Info = getMatchInfo(MainDB, CurrentDownloadInfo.FilePath)

                    ' Nothing, or a negative temp id, opens the creation page with -1.
                    ' Non-negative album and music ids open the confirmed match page. Otherwise a
                    ' temp album is pending: a record 30 hours old gives TotalHours 30, so the
                    ' creation page is reopened with that temp id instead of the temp list.
                    If Info Is Nothing Then
                        navigateCreateAlbumPage(-1)
                    ElseIf Info.AlbumId >= 0 AndAlso Info.MusicId >= 0 Then
                        wbMusic.Navigate(String.Format(WebUrl.MatchUrl, Info.AlbumId, Info.MusicId))
                    ElseIf Info.AlbumTempId < 0 Then
                        navigateCreateAlbumPage(-1)
                    Else
                        dataTimeSpan = DateTime.Now.Subtract(Info.UpdateTime)
                        If dataTimeSpan.TotalHours < 24 Then
                            navigateAlbumListPage(wbMusic, String.Format(WebUrl.MatchTempUrl, Info.AlbumTempId))
                        Else
                            navigateCreateAlbumPage(Info.AlbumTempId)
                        End If
                        ' Writes a record stamped with the current time, so the 24-hour window
                        ' starts again from now.
                        setNullRecord(CStr(Info.AlbumTempId), CurrentDownloadInfo)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors are shown to the user rather than passed to the caller.
            showEx(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 设置“记录为空”的歌曲信息
    ''' 防止反复多次提交匹配请求，影响客户端正常使用。
    ''' </summary>
    ''' <param name="id"></param>
    ''' <remarks></remarks>
    Private Sub setNullRecord(id As String, currentInfo As MusicInfo)
        Dim NullInfo As New WebMatchInfo

        If currentInfo Is Nothing Then
            Return
        End If
        ' If the id does not parse, TryParse leaves AlbumTempId at 0.
        Int32.TryParse(id, NullInfo.AlbumTempId)
        NullInfo.FilePath = currentInfo.FilePath
        NullInfo.UpdateTime = DateTime.Now
        MainDB.Insert_WebMatchResult(NullInfo)
    End Sub

    ''' <summary>
    ''' 进入创建专辑页面
    ''' </summary>
    ''' <param name="id"></param>
    ''' <remarks></remarks>
    Private Sub navigateCreateAlbumPage(id As Integer)
        Dim url As String
        ' Requires CurrentDownloadInfo to be non-null. Arguments fill the Will2MatchUrl
        ' placeholders in order: DNA, album, artist, file code, temp id, the ID kind ("MD5" when
        ' WaveUpload is set) and the four-part application version.
        url = String.Format(WebUrl.Will2MatchUrl,
                            HttpUtility.UrlEncode(CurrentDownloadInfo.Mp3DNA),
                            HttpUtility.UrlEncode(CurrentDownloadInfo.Album),
                            HttpUtility.UrlEncode(CurrentDownloadInfo.Artist),
                            encodeUrl(CurrentDownloadInfo.getFileCode),
                            id,
                            CStr(IIf(CurrentDownloadInfo.WaveUpload, "MD5", "SongId")),
                            My.Application.Info.Version.ToString(4)
                            )
        navigateAlbumListPage(wbMusic, url)
    End Sub

    ''' <summary>
    ''' 匹配一首歌曲的信息
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="matchResult"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function matchInfo(msg As String, ByRef matchResult As WebMatchInfo) As Boolean
        ' Parses a flat object such as {"success":"true","albumid":"34"}. A nested object, or a
        ' value containing a comma, is split apart at that comma.
        Dim arr As String(), values As New Dictionary(Of String, String)
        If matchResult Is Nothing Then
            matchResult = New WebMatchInfo
        End If
        msg = Trim(msg)
        msg = msg.TrimStart("{"c).TrimEnd("}"c)
        arr = msg.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arr
            Try
                Dim fields = item.Split(New Char() {":"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim key As String, value As String
                If fields.Length < 2 Then Continue For
                key = fields(0).Trim.ToLower.TrimStart(""""c).TrimEnd(""""c).Trim
                ' The value is everything after the first colon, so it may itself contain colons.
                ' For example, "albumid":"34" gives key albumid and value 34.
                value = item.Substring(fields(0).Length + 1).Trim.TrimStart(""""c).TrimEnd(""""c).Trim
                ' A duplicate key throws, and the Catch drops it, so the first occurrence wins.
                values.Add(key, value)
            Catch
            End Try
        Next
        Dim isSuccess As String = ""
        For Each key In values.Keys
            Select Case key
                Case "success"
                    isSuccess = values.Item(key)
                Case "musicid"
                    ' A non-numeric value throws here, and nothing in this method catches it.
                    matchResult.MusicId = CType(values.Item(key), Integer)

                Case "albumid"
                    matchResult.AlbumId = CType(values.Item(key), Integer)

                Case "singerid"
                    matchResult.SingerId = CType(values.Item(key), Integer)

            End Select
        Next
        ' Keys are lower-cased but values are not, so only the exact text "true" returns True;
        ' "True", "false" or a missing flag all give False.
        If isSuccess = "true" Then
            Return True
        ElseIf isSuccess = "false" Then
            Return False
        End If
        Return False
    End Function

    ''' <summary>
    ''' 分解Url参数
    ''' </summary>
    ''' <param name="paras"></param>
    ''' <param name="currUrl"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getParameter(paras As String, currUrl As String) As String
        Dim value As String, index As Integer, indexEnd As Integer
        value = ""
        If paras.Length > 0 Then
            ' The value runs from just after "name=" to the next "&" or to the end. With
            ' "result=success&tempid=7" and name "tempid", the result is "7".
            indexEnd = currUrl.IndexOf(paras + "=")
            index = -1
            If indexEnd > -1 Then
                index = currUrl.IndexOf("&", indexEnd)
                If index = -1 Then
                    index = currUrl.Length
                End If
                If index > -1 AndAlso index > indexEnd Then
                    value = currUrl.Substring(indexEnd + paras.Length + 1, index - indexEnd - paras.Length - 1)
                End If
            End If
        End If

        ' When the parameter is absent or the name is empty, the result is an empty string.
        Return HttpUtility.UrlDecode(value)
    End Function

    ''' <summary>
    ''' 匹配完成事件。
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <remarks></remarks>
    Private Sub webMatchComplete(msg As String)
        Dim value As String, result As String, tempId As String
        Dim imageHttp As Http
        Dim handler As MuiscModHandler

        result = getParameter("result", msg)
        ' Any result other than success or fail is ignored.
        If result.ToLower.Trim = "success" Then
            tempId = getParameter("tempid", msg)
            If tempId.Length <= 0 OrElse CurrentDownloadInfo Is Nothing Then
                Return
            End If
            setNullRecord(tempId, CurrentDownloadInfo)
            wbMusic.Navigate(String.Format(WebUrl.MatchTempUrl, tempId))

            value = ""
            value = getParameter("album", msg)
            ' Empty parameters keep the existing tag values.
            CurrentDownloadInfo.Album = CStr(IIf(value.Length > 0, value, CurrentDownloadInfo.Album))
            value = getParameter("artist", msg)
            CurrentDownloadInfo.Artist = CStr(IIf(value.Length > 0, value, CurrentDownloadInfo.Artist))
            value = getParameter("title", msg)
            CurrentDownloadInfo.Title = CStr(IIf(value.Length > 0, value, CurrentDownloadInfo.Title))

            ' 是否同步专辑的信息
            value = getParameter("albumtype", msg)
            ' Only the first four characters count; "1010xx" sets AlbumVersion to "1010". "0000"
            ' and shorter values leave it unchanged.
            If value.Length >= 4 Then
                value = value.Substring(0, 4)
                If value <> "0000" Then
                    CurrentDownloadInfo.AlbumVersion = value
                End If
            End If

            value = getParameter("FileHash", msg)
            ' FileHash is treated as an image URL only when it contains "/". The image is
            ' downloaded to a uniquely named jpg and becomes the first image.
            If (value.Length > 0) AndAlso (value.IndexOf("/") >= 0) Then
                Dim tempFile As String
                tempFile = Path.Combine(Folder.TempFolder, Guid.NewGuid.ToString("") & ".jpg")
                imageHttp = New Http
                If imageHttp.DownloadFile(value, tempFile) Then
                    CurrentDownloadInfo.Images.Insert(Utility.GetImageFormFile(tempFile), 0)
                End If
            End If
            ' The file is saved first, then the database row is updated, the list item refreshed,
            ' and only then are listeners told.
            CurrentDownloadInfo.Save()
            MainDB.Update_MusicInfo_Mp3Info(CurrentDownloadInfo)
            updateMusicItem(CurrentDownloadInfo)

            ' Reading the field into a local first means the Nothing check and the Invoke see the
            ' same delegate.
            handler = m_GetAlbumImage
            If handler IsNot Nothing Then
                handler.Invoke(Me, CurrentDownloadInfo)
            End If
        ElseIf result.ToLower.Trim = "fail" Then
            tempId = getParameter("tempid", msg)
            If tempId.Length <= 0 Then
                Return
            End If
            If CurrentDownloadInfo Is Nothing Then
                Return
            End If
            setNullRecord(tempId, CurrentDownloadInfo)
            wbMusic.Navigate(String.Format(WebUrl.MatchTempUrl, tempId))
        End If

    End Sub

    ''' <summary>
    ''' 获取网络相册封面
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetAlbumImageForWeb() As Image
        ' Reads the src of the CoverUpImg element on the loaded page. Returns Nothing when there
        ' is no document, no element or no source.
        Dim bigImage As Image = Nothing, htmlDoc As HtmlDocument, imgUrl As String = ""
        htmlDoc = getMainWebBrowserDocument(wbMusic)
        If htmlDoc Is Nothing Then Return bigImage
        Dim imgElement As HtmlElement = getElementById(htmlDoc, "CoverUpImg")
        If imgElement IsNot Nothing Then
            imgUrl = getProperty(imgElement, "src")
        End If
        If Not String.IsNullOrEmpty(imgUrl) Then
            ' This path is treated as having no real cover, so no image is fetched.
            If Not imgUrl.Contains("Pic/boy-files-1.jpg") Then
                bigImage = getImage(imgUrl)
            End If

        End If
        Return bigImage

    End Function
End Class

End Namespace
