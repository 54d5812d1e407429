' Reads an LRC lyrics file into a LyricsAnalysis holding title, artist, album, editor and a list
' of timed LrcItem lines. FromFile first picks a text encoding through GetFileEncoding, which
' checks for a byte order mark and otherwise scans the bytes with IsTextUTF8. It then parses each
' bracketed line, sorts the items, pads the start and end with blank items, and fills each item's
' EndTime and Length from the next item's start. GetLyrics builds on FromFile to return plain
' text, and ChangeLyric shifts start times of an already loaded instance.
Imports System.Text
Imports System.IO

Namespace quameVik
    Public Class LyricsAnalysis
        Public Property Artist() As String
            Get
                Return m_Artist
            End Get
            Set(value As String)
                m_Artist = value
            End Set
        End Property
        Private m_Artist As String
        Public Property Title() As String
            Get
                Return m_Title
            End Get
            Set(value As String)
                m_Title = value
            End Set
        End Property
        Private m_Title As String
        Public Property Album() As String
            Get
                Return m_Album
            End Get
            Set(value As String)
                m_Album = value
            End Set
        End Property
        Private m_Album As String
        Public Property ByEditor() As String
            Get
                Return m_ByEditor
            End Get
            Set(value As String)
                m_ByEditor = value
            End Set
        End Property
        Private m_ByEditor As String
        Public Property LrcItems() As List(Of LrcItem)
            Get
                Return m_LrcItems
            End Get
            Set(value As List(Of LrcItem))
                m_LrcItems = value
            End Set
        End Property
        ''' <summary>
        ''' Starts as an empty list so FromFile can add items directly; the setter may replace it
        ''' with Nothing, which ChangeLyric checks for.
        ''' </summary>
        Private m_LrcItems As List(Of LrcItem) = New List(Of LrcItem)()

        ''' <summary>
        ''' Reads at most five 10000-byte chunks and returns False as soon as a byte breaks the
        ''' lead/continuation pattern; reading stops after the first chunk that held a complete
        ''' multi-byte sequence. A file whose bytes are all below 128, or an empty file, returns
        ''' True.
        ''' </summary>
        Private Shared Function IsTextUTF8(filename As String) As Boolean
            Dim utf8 As Boolean = True
            Using stream As New FileStream(filename, FileMode.Open, FileAccess.Read)
                Dim buffer As Integer = 10000
                Dim maxCount As Integer = 5
                Dim multiByteFound As Boolean = False
                Dim bytesToRead As Integer = 0
                Dim buf(buffer - 1) As Byte
                Dim count As Integer = 0
                Dim totalRead As Integer
                Dim pos As Integer
                Dim charLength As Integer
                Dim n As Byte
                Dim i As Integer

                Do While count < maxCount AndAlso Not multiByteFound AndAlso utf8
                    pos = 0
                    charLength = 0
                    totalRead = stream.Read(buf, 0, buffer)

                    ' Checks continuation bytes owed by a sequence that began at the end of the
                    ' previous chunk: each must be 128 to 191, and a chunk too short to hold them
                    ' all, including end of file, fails the test.
                    Do While pos < bytesToRead
                        If buf(pos) < 128 OrElse buf(pos) > 191 OrElse pos >= totalRead Then
                            utf8 = False
                            Exit Do
                        End If
                        pos += 1
                    Loop
                    bytesToRead = 0

                    Do While pos < totalRead AndAlso utf8
                        n = buf(pos)
                        ' The lead byte gives the sequence length. A byte from 128 to 191 cannot
                        ' start a sequence, so the file is judged not to be UTF-8.
                        If n >= 252 Then
                            charLength = 6
                        ElseIf n >= 248 AndAlso n <= 251 Then
                            charLength = 5
                        ElseIf n >= 240 AndAlso n <= 247 Then
                            charLength = 4
                        ElseIf n >= 224 AndAlso n <= 239 Then
                            charLength = 3
                        ElseIf n >= 192 AndAlso n <= 223 Then
                            charLength = 2
                        ElseIf n > 127 Then
                            charLength = 0
                            utf8 = False
                        Else
                            charLength = 1
                        End If

                        ' A sequence cut off by the chunk end is carried over: with totalRead
                        ' 10000, a 3-byte lead at 9998 gives bytesToRead 1, and pos then passes
                        ' totalRead, ending this chunk's loop.
                        If pos + charLength > totalRead Then
                            bytesToRead = pos + charLength - totalRead
                        Else
                            If charLength > 1 Then
                                multiByteFound = True
                            End If
                            For i = pos + 1 To pos + (charLength - 1)
                                If buf(i) < 128 OrElse buf(i) > 191 Then
                                    utf8 = False
                                    Exit For
                                End If
                            Next
                        End If

                        pos += charLength
                    Loop

                    count += 1
                Loop
            End Using

            Return utf8
        End Function

        Private Shared Function GetFileEncoding(filename As String) As Encoding
            Dim ss As String
            Dim r As System.Text.Encoding = Encoding.Default
            Try
                Using fs As New FileStream(filename, FileMode.Open, FileAccess.Read)
                    Dim ss1(1) As Byte

                    ' If the file has fewer than two bytes, the missing ones stay 0, so no case
                    ' below matches.
                    fs.Read(ss1, 0, 2)

                    ' Decimal values are joined as text, so EF BB gives "239187" (start of the
                    ' UTF-8 mark), FE FF gives "254255" and FF FE gives "255254".
                    ss = ss1(0).ToString() & ss1(1).ToString()

                    Select Case ss

                        Case "239187"

                            r = Encoding.UTF8

                        Case "254255"

                            r = Encoding.BigEndianUnicode

                        Case "255254"

                            r = Encoding.Unicode

                        Case Else

                            r = Encoding.Default

                    End Select
                End Using

                ' Without a recognised mark, the byte scan decides between UTF-8 and
                ' Encoding.Default; the file is opened again for it after the first stream is
                ' closed.
                If r Is Encoding.Default AndAlso IsTextUTF8(filename) Then
                    r = Encoding.UTF8
                End If
            Catch
                ' Any failure while reading falls back to Encoding.Default instead of raising.
                r = Encoding.Default
            End Try
            Return r
        End Function

        ''' <summary>
        ''' Returns the text after the colon only when splitting on ':' yields exactly two non-empty
        ''' parts: "ti:Song" gives "Song", while "ti:" or "ti:A:B" give an empty string.
        ''' </summary>
        Private Shared Function GetLrcItemName(item As String) As String
            Dim lrcItemName As String = ""
            If (Not String.IsNullOrEmpty(item)) Then
                Dim parms As String = item
                Dim temp As String() = parms.Split(New Char() {":"c}, StringSplitOptions.RemoveEmptyEntries)
                If (temp.Length = 2) Then
                    lrcItemName = temp(1)
                End If
            End If

            Return lrcItemName

        End Function

        ''' <summary>
        ''' A missing file gives an instance with an empty item list and no tags, not an error.
        ''' </summary>
        Public Shared Function FromFile(lrcFile As String) As LyricsAnalysis
            ' 初始化
            Dim result As LyricsAnalysis = New LyricsAnalysis()

            ' 检查是否有文件
            If File.Exists(lrcFile) Then
                Using reader As StreamReader = New StreamReader(lrcFile, GetFileEncoding(lrcFile))
                    Dim lrcItemString As String
                    Dim firstBigSymbole As Integer
                    Dim lastBigSymbole As Integer
                    Dim lrcItemFirstSymbol As String
                    Dim lrcItemLastSymbol As String
                    Dim lrcItemTimeString As String
                    Dim lrcItemTagName As String
                    Dim lrcItemTimesString As String
                    Dim lrcItemTags As String()
                    Dim item As LrcItem
                    Dim lrcItemStartTime As DateTime

                    Do
                        lrcItemString = reader.ReadLine()
                        If lrcItemString Is Nothing Then Exit Do
                        lrcItemFirstSymbol = "["
                        lrcItemLastSymbol = "]"
                        ' Only the first '[' and the last ']' are used, so a line with several
                        ' time tags yields one inner string holding all of them; lines without
                        ' such a pair are skipped.
                        firstBigSymbole = lrcItemString.IndexOf(lrcItemFirstSymbol)
                        lastBigSymbole = lrcItemString.LastIndexOf(lrcItemLastSymbol)

                        If lastBigSymbole > firstBigSymbole AndAlso firstBigSymbole > -1 Then
                            lrcItemTimeString = lrcItemString.Substring(firstBigSymbole + 1, lastBigSymbole - firstBigSymbole - 1)
                            lrcItemTagName = lrcItemTimeString.ToLower()

                            ' Tags are matched by lowercased prefix, so any tag beginning with
                            ' these letters is taken as title, artist, album or editor; the stored
                            ' value keeps its original case.
                            If lrcItemTagName.StartsWith("ti") Then
                                result.Title = GetLrcItemName(lrcItemTimeString)
                            ElseIf lrcItemTagName.StartsWith("ar") Then
                                result.Artist = GetLrcItemName(lrcItemTimeString)
                            ElseIf lrcItemTagName.StartsWith("al") Then
                                result.Album = GetLrcItemName(lrcItemTimeString)
                            ElseIf lrcItemTagName.StartsWith("by") Then
                                ' 修改人员姓名
                                result.ByEditor = GetLrcItemName(lrcItemTimeString)
                            Else
                                ' For "[00:12.00][01:30.00]Hi" the inner text "00:12.00][01:30.00"
                                ' becomes "00:12.00]01:30.00" and splits into two tags, each
                                ' producing its own item with the same content.
                                lrcItemTimesString = lrcItemTimeString.Replace("[", "")
                                lrcItemTags = lrcItemTimesString.Split(New String() {"]"}, StringSplitOptions.RemoveEmptyEntries)

                                For Each lrcItemTag As String In lrcItemTags
                                    item = New LrcItem()
                                    item.TimeString = lrcItemTag
                                    ' Content is assigned only when at least two characters follow
                                    ' the last ']'.
                                    If (lastBigSymbole + 1 < lrcItemString.Length - 1) Then
                                        item.Content = lrcItemString.Substring(lastBigSymbole + 1).Trim()
                                    End If

                                    ' This value only serves as the TryParse output; for tag
                                    ' "01:23.45" the parsed time is 83.45 seconds past midnight,
                                    ' and a minutes field above 59 does not form a valid time.
                                    lrcItemStartTime = DateTime.Now
                                    ' A fixed date and hour are put in front so the "mm:ss.xx" tag
                                    ' parses as minutes and seconds of a time of day. Midnight of
                                    ' the same date is subtracted to get seconds.
                                    ' If parsing fails, StartTime is left as it was and the item
                                    ' is still added.
                                    If (DateTime.TryParse("2000-01-01 00:" & lrcItemTag, lrcItemStartTime)) Then
                                        ' 修改时间
                                        item.StartTime = New TimeSpan(lrcItemStartTime.Ticks - DateTime.Parse("2000-01-01 00:00:00").Ticks).TotalSeconds
                                    End If

                                    result.LrcItems.Add(item)
                                Next
                            End If
                        End If
                    Loop Until reader.EndOfStream
                End Using

                ' The padding and end-time steps below take index 0 as the first line and the last
                ' index as the last, so they depend on the order LrcItem.Compare gives.
                result.LrcItems.Sort(AddressOf LrcItem.Compare)

                If (result.LrcItems.Count > 0) Then
                    ' 检查第一行的时间坐标是否为0，如果不是，则添加一空白行
                    Dim firstLrcItem As LrcItem = result.LrcItems(0)
                    ' A first line starting after 0 with text gets a blank item at 0 before it; a
                    ' blank first line is instead moved to start at 0.
                    If (firstLrcItem.StartTime > 0) Then
                        If (firstLrcItem.Content.Trim().Length > 0) Then
                            ' 添加一空白行，否则第一行歌词不显示
                            Dim emptyItem As LrcItem = New LrcItem()
                            emptyItem.StartTime = 0
                            result.LrcItems.Insert(0, emptyItem)
                        Else
                            firstLrcItem.StartTime = 0
                        End If
                    End If

                    ' A last item with text gets a blank item 5 seconds later so that it receives
                    ' an end time: a last line at 200 seconds gets EndTime 205 and Length 5.
                    Dim previousLrcItem As LrcItem = result.LrcItems(result.LrcItems.Count - 1)
                    If (previousLrcItem.Content.Trim().Length > 0) Then
                        Dim newLrcItem As LrcItem = New LrcItem()
                        newLrcItem.StartTime = previousLrcItem.StartTime + 5
                        result.LrcItems.Add(newLrcItem)
                    End If
                End If

                ' 调整每行歌词显示结束时间为下一行的开始时间
                For forIndex As Integer = 0 To result.LrcItems.Count - 2
                    ' Every item but the last takes EndTime from the next item's start and Length
                    ' as the difference, e.g. starts 12 and 15.5 give Length 3.5; the last item
                    ' keeps whatever values it had.
                    result.LrcItems(forIndex).Length = result.LrcItems(forIndex + 1).StartTime - result.LrcItems(forIndex).StartTime
                    result.LrcItems(forIndex).EndTime = result.LrcItems(forIndex + 1).StartTime
                    ' Blank items here, including the inserted leading one, show "●●●" and are
                    ' flagged IsWaiting; the trailing blank item is last, so it is never reached
                    ' and stays empty.
                    If (result.LrcItems(forIndex).Content.Length = 0) Then
                        result.LrcItems(forIndex).Content = "●●●"
                        result.LrcItems(forIndex).IsWaiting = True
                    End If
                Next
            End If

            Return result
        End Function

        ''' <summary>
        ''' Parses the file through FromFile and joins item contents with CRLF, waiting items giving
        ''' blank lines; trailing CR and LF characters are trimmed, so a missing file gives an empty
        ''' string.
        ''' </summary>
        Public Shared Function GetLyrics(lrcFile As String) As String
            Dim lrcResult As String = ""
            Dim lrcAnalysis As LyricsAnalysis = FromFile(lrcFile)
            For Each item As LrcItem In lrcAnalysis.LrcItems
                lrcResult &= IIf(Not item.IsWaiting, item.Content, "") & vbCrLf
            Next

            Return lrcResult.TrimEnd(ControlChars.Cr, ControlChars.Lf)

        End Function

        ''' <summary>
        ''' Adds time seconds to StartTime, clamping results below 0 to 0, e.g. 3 with time -5
        ''' becomes 0, for all items when intLine is -1 or else for the item at index intLine.
        ''' Length and EndTime are not recomputed.
        ''' </summary>
        Public Sub ChangeLyric(time As Double, Optional intLine As Integer = -1)
            ' With intLine -1 the Count test passes for any non-null list, even an empty one.
            If (m_LrcItems IsNot Nothing AndAlso m_LrcItems.Count > intLine) Then
                ' 如果是所有歌词
                If (intLine = -1) Then
                    For Each item As LrcItem In m_LrcItems
                        item.StartTime = CDbl(IIf(item.StartTime + time < 0, 0, item.StartTime + time))
                    Next
                Else
                    Dim curLrcItem As LrcItem = m_LrcItems(intLine)
                    curLrcItem.StartTime = CDbl(IIf(curLrcItem.StartTime + time < 0, 0, curLrcItem.StartTime + time))
                End If
            End If
        End Sub
    End Class
End Namespace
