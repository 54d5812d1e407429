' Parses a lyrics text file into a LyricsAnalysis holding metadata and timed LrcItem entries, and
' also offers a plain-text view and time shifting. FromFile first picks an encoding through
' AnalyzeEncoding, which checks for a byte-order mark and otherwise falls back to the IsUTF8Bytes
' scan. It then reads each line, sends tag lines to the metadata properties through
' getArtistOrTitleString, and turns every other matching line into one item per time tag. After
' sorting, it pads the list with empty items at the start and end, then derives each item's Length
' and EndTime from the next item's start. GetLyrics and ChangeLyric both work on the item list
' that FromFile builds.
Imports System.IO
Imports System.Text

Namespace Welmero.AppUnion

    Public Class LyricsAnalysis
        Public Property Artist() As String
        Public Property Title() As String
        Public Property Album() As String
        Public Property ByEditor() As String
        ''' <summary>
        ''' FromFile calls Add on this list directly, and ChangeLyric returns without changes when
        ''' it is Nothing.
        ''' </summary>
        Public Property LrcItems() As List(Of LrcItem)

#Region "FromFile解析文本到类"

        ''' <summary>
        ''' Returns True unless an invalid UTF-8 byte pattern appears in the first five blocks of
        ''' 10,000 bytes, so a file of plain ASCII also returns True. Once a block contains a
        ''' complete multi-byte character, scanning ends after that block.
        ''' </summary>
        Private Shared Function IsUTF8Bytes(ByVal e As String) As Boolean
            Dim lsbool As Boolean
            Dim hasMultiByte As Boolean
            Dim jyBytes() As Byte
            Dim jyCount, skipCount, mic, jyReadByte, jyLen As Integer
            Dim nonASCII As Byte
            Dim kj, uJ As Integer

            lsbool = True
            Using fs As New FileStream(e, FileMode.Open, FileAccess.Read)
                Dim bufferSize As Integer = 10000
                Dim maxBlocks As Integer = 5
                hasMultiByte = False
                ' skipCount carries over the number of continuation bytes still owed by a
                ' character that was cut off at the end of the previous block.
                skipCount = 0
                ReDim jyBytes(bufferSize - 1)
                jyCount = 0

                While jyCount < maxBlocks AndAlso Not hasMultiByte AndAlso lsbool
                    mic = 0
                    jyLen = 0
                    jyReadByte = fs.Read(jyBytes, 0, bufferSize)

                    '上一块末尾被截断的多字节字符，其余字节须为后续字节
                    While mic < skipCount
                        ' For example, a 0xE4 lead byte at position 9998 of a full block leaves
                        ' one byte owed, so byte 0 of the next block must fall in 128–191.
                        If jyBytes(mic) < 128 OrElse jyBytes(mic) > 191 OrElse mic >= jyReadByte Then
                            lsbool = False
                            Exit While
                        End If
                        mic += 1
                    End While
                    skipCount = 0

                    While mic < jyReadByte AndAlso lsbool
                        nonASCII = jyBytes(mic)
                        ' The lead byte decides the sequence length. Bytes 128–191 can only be
                        ' continuation bytes, so finding one here marks the file as not UTF-8.
                        If nonASCII >= 252 Then
                            jyLen = 6
                        ElseIf nonASCII >= 248 AndAlso nonASCII <= 251 Then
                            jyLen = 5
                        ElseIf nonASCII >= 240 AndAlso nonASCII <= 247 Then
                            jyLen = 4
                        ElseIf nonASCII >= 224 AndAlso nonASCII <= 239 Then
                            jyLen = 3
                        ElseIf nonASCII >= 192 AndAlso nonASCII <= 223 Then
                            jyLen = 2
                        ElseIf nonASCII <= 127 Then
                            jyLen = 1
                        Else
                            jyLen = 0
                            lsbool = False
                        End If

                        ' A sequence running past the bytes read is not checked here; its
                        ' remaining bytes are checked at the start of the next block instead.
                        If mic + jyLen > jyReadByte Then
                            skipCount = mic + jyLen - jyReadByte
                        Else
                            If jyLen > 1 Then
                                hasMultiByte = True
                            End If
                            uJ = mic + (jyLen - 1)
                            For kj = mic + 1 To uJ
                                If jyBytes(kj) < 128 OrElse jyBytes(kj) > 191 Then
                                    lsbool = False
                                    Exit For
                                End If
                            Next
                        End If
                        ' jyLen is only 0 when lsbool has just become False, so the loop ends
                        ' rather than stalling on the same byte.
                        mic += jyLen
                    End While

                    jyCount += 1
                End While
            End Using

            Return lsbool
        End Function

        ''' <summary>
        ''' 获取文本编码,前提是保存时没有更改编码
        ''' </summary>
        ''' <param name="e">文件名</param>
        ''' <returns>返回文件编码</returns>
        ''' <remarks></remarks>
        Private Shared Function AnalyzeEncoding(ByVal e As String) As System.Text.Encoding
            Dim lsres As System.Text.Encoding = System.Text.Encoding.[Default]
            Try
                '读取文本前两个字节判断文本类型
                '文本编码有可能在保存过程中被更改过
                Using fs As New FileStream(e, FileMode.Open, FileAccess.Read)
                    Dim Buff(1) As Byte
                    fs.Read(Buff, 0, 2)

                    ' Each byte is formatted as hex without zero padding, so a file starting with
                    ' bytes EF BB gives "EFBB" and is read as UTF-8.
                    Dim smc As String = Buff(0).ToString("X") & Buff(1).ToString("X")
                    If smc = "EFBB" Then
                        lsres = System.Text.Encoding.UTF8
                    ElseIf smc = "FEFF" Then
                        lsres = System.Text.Encoding.BigEndianUnicode
                    ElseIf smc = "FFFE" Then
                        lsres = System.Text.Encoding.Unicode
                    Else
                        lsres = System.Text.Encoding.[Default]
                    End If
                End Using

                '仍为默认编码时,再检测该文本是否为UTF8
                If lsres Is System.Text.Encoding.Default AndAlso LyricsAnalysis.IsUTF8Bytes(e) Then
                    lsres = System.Text.Encoding.UTF8
                End If
            Catch ex As Exception
                lsres = System.Text.Encoding.[Default]
            End Try

            Return lsres
        End Function

        ''' <summary>
        ''' 取艺术家、标题等信息
        ''' </summary>
        ''' <param name="e"></param>
        ''' <returns></returns>
        ''' <remarks>新版支持修改、转换特殊字符，旧版，特殊字符被转换成英文","</remarks>
        Private Shared Function getArtistOrTitleString(ByVal e As String) As String
            Dim lsres As String = ""
            Dim SY() As String

            If String.IsNullOrEmpty(e) Then
                Return lsres
            End If

            ' For example, "title_tag:Song" gives "Song". "title_tag:" and "title_tag:a:b" give an
            ' empty string because they do not split into exactly two parts.
            SY = e.Split(New Char() {":"c}, StringSplitOptions.RemoveEmptyEntries)
            If SY.Length = 2 Then
                lsres = SY(1)
            End If

            Return lsres
        End Function

        ''' <summary>
        ''' 加载歌词文件解析出具体步伐
        ''' </summary>
        ''' <param name="lrcFile">歌词文件</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function FromFile(ByVal lrcFile As String) As LyricsAnalysis
            Dim lyrics As LyricsAnalysis = Nothing
            Dim ll, rr As Integer
            Dim line As String
            Dim lsKind As String = Nothing, lsTimes As String = Nothing
            Dim lSS() As String = Nothing
            Dim oneItem As LrcItem = Nothing, strTime As String = Nothing
            Dim lstItem As LrcItem = Nothing, FirstItem As LrcItem = Nothing
            Dim i, ii As Integer
            Dim strs() As String = Nothing
            Dim tt As Integer
            Dim lsKindLower As String
            Dim startTime As DateTime

            lyrics = New LyricsAnalysis
            ' A missing file yields an empty object whose properties are all unset.
            If Not File.Exists(lrcFile) Then
                Return lyrics
            End If

            Using sr As New StreamReader(lrcFile, AnalyzeEncoding(lrcFile))
                Do
                    line = sr.ReadLine()
                    If line Is Nothing Then Exit Do
                    ll = 0
                    rr = 0
                    Dim lecdi As String = "]"
                    Dim Se As String = "\'"
                    ' lsKind is the text between the first "]" and the last backslash-apostrophe
                    ' pair. Lines lacking either marker, or where the pair comes before the "]",
                    ' are skipped.
                    ll = line.IndexOf(lecdi)
                    rr = line.LastIndexOf(Se)

                    If rr > ll Then
                        If ll > -1 Then
                            lsKind = line.Substring(ll + 1, rr - ll - 1)
                            lsKindLower = lsKind.ToLower()

                            ' Tag names are matched by prefix, ignoring case, and the value is
                            ' whatever follows the single colon.
                            If lsKindLower.StartsWith("title_tag") Then
                                lyrics.Title = getArtistOrTitleString(lsKind)
                            ElseIf lsKindLower.StartsWith("artist_tag") Then
                                lyrics.Artist = getArtistOrTitleString(lsKind)
                            ElseIf lsKindLower.StartsWith("album_tag") Then
                                lyrics.Album = getArtistOrTitleString(lsKind)
                            ElseIf lsKindLower.StartsWith("editor_tag") Then
                                lyrics.ByEditor = getArtistOrTitleString(lsKind)
                            Else
                                '一行可能带有多个时间标签
                                lsTimes = lsKind.Replace("[", "")
                                lSS = lsTimes.Split(New String() {"]"}, StringSplitOptions.RemoveEmptyEntries)
                                strs = lSS
                                For tt = 0 To strs.Length - 1
                                    strTime = strs(tt)
                                    oneItem = New LrcItem
                                    oneItem.TimeString = strTime
                                    ' Content is only set when at least one character follows the
                                    ' apostrophe. It starts at the apostrophe itself and is then
                                    ' trimmed.
                                    If rr + 1 < line.Length - 1 Then
                                        oneItem.Content = line.Substring(rr + 1).Trim()
                                    End If
                                    startTime = DateTime.Now
                                    ' Prefixing "00:" makes the minutes:seconds tag parse as a
                                    ' clock time. Subtracting the ticks of "00:" leaves the offset
                                    ' in seconds, so 01:02.5 becomes 62.5. A tag that fails to
                                    ' parse leaves StartTime unset.
                                    If DateTime.TryParse("00:" & strTime, startTime) Then
                                        oneItem.StartTime = New TimeSpan(startTime.Ticks - DateTime.Parse("00:").Ticks).TotalSeconds
                                    End If
                                    lyrics.LrcItems.Add(oneItem)
                                Next
                            End If
                        End If
                    End If
                Loop Until sr.EndOfStream
            End Using

            ' The steps below take the first and last items of this sorted list as the opening and
            ' closing lines.
            lyrics.LrcItems.Sort(New Comparison(Of LrcItem)(AddressOf LrcItem.Compare))

            If lyrics.LrcItems.Count > 0 Then
                FirstItem = lyrics.LrcItems(0)
                ' If the first line starts after zero and has text, an empty item is inserted at 0
                ' so the gap before it becomes a waiting item. An empty first line is simply moved
                ' to 0.
                If FirstItem.StartTime > 0 Then
                    If FirstItem.Content.Trim().Length > 0 Then
                        Dim bse As New LrcItem
                        bse.StartTime = 0.0
                        lyrics.LrcItems.Insert(0, bse)
                    Else
                        FirstItem.StartTime = 0.0
                    End If
                End If

                lstItem = lyrics.LrcItems(lyrics.LrcItems.Count - 1)
                ' A closing line with text gets an empty item 5 seconds later, so the loop below
                ' can give that line a length.
                If lstItem.Content.Trim().Length > 0 Then
                    Dim artis As New LrcItem
                    artis.StartTime = lstItem.StartTime + 5
                    lyrics.LrcItems.Add(artis)
                End If
            End If

            ' Each item except the last gets its Length and EndTime from the next item's start.
            ' For example, starts 0, 3.0, 7.5 and 12.5 give lengths 3.0, 4.5 and 5.
            ii = lyrics.LrcItems.Count - 2
            For i = 0 To ii
                lyrics.LrcItems(i).Length = lyrics.LrcItems(i + 1).StartTime - lyrics.LrcItems(i).StartTime
                lyrics.LrcItems(i).EndTime = lyrics.LrcItems(i + 1).StartTime
                ' Empty items, including the padding inserted at 0, are labelled as waiting. The
                ' final padding item is outside this loop and keeps its empty content.
                If lyrics.LrcItems(i).Content.Length = 0 Then
                    lyrics.LrcItems(i).Content = "WAITING_TEXT"
                    lyrics.LrcItems(i).IsWaiting = True
                End If
            Next

            Return lyrics
        End Function

#End Region

        ''' <summary>
        ''' 取歌词文本
        ''' </summary>
        ''' <param name="lrcFile">歌词文件</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetLyrics(ByVal lrcFile As String) As String
            Dim lyrics As LyricsAnalysis
            Dim strLyrics As String

            strLyrics = ""
            lyrics = FromFile(lrcFile)

            For Each item As LrcItem In lyrics.LrcItems
                ' Waiting items contribute only the "LINE_END" marker, so the output keeps one
                ' marker per item, including the trailing padding item.
                strLyrics &= IIf(Not item.IsWaiting, item.Content, "") & "LINE_END"
            Next

            Return strLyrics.TrimEnd(New Char() {ControlChars.Cr, ControlChars.Lf})
        End Function

        ''' <summary>
        ''' 调整歌词时间
        ''' </summary>
        ''' <param name="time">调整的秒数</param>
        ''' <param name="intLine">行号,-1表示全部</param>
        ''' <remarks></remarks>
        Public Sub ChangeLyric(ByVal time As Double, Optional ByVal intLine As Integer = -1)
            If LrcItems Is Nothing Then
                Return
            End If

            ' An index at or beyond the item count is ignored rather than raising an error.
            If LrcItems.Count <= intLine Then
                Return
            End If

            If intLine <> -1 Then
                Dim lrc As LrcItem = LrcItems(intLine)
                ' The shift is clamped at zero, so a start of 2.0 shifted by -3.5 becomes 0. Only
                ' StartTime changes; Length and EndTime keep the values FromFile gave them.
                lrc.StartTime = CDbl(IIf(lrc.StartTime + time < 0, 0, lrc.StartTime + time))
            Else
                For Each item As LrcItem In LrcItems
                    item.StartTime = CDbl(IIf(item.StartTime + time < 0, 0, item.StartTime + time))
                Next
            End If
        End Sub

    End Class
End Namespace
