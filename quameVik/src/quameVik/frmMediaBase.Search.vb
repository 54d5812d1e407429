' Marks tracks whose files are missing on the device and filters the media grid by search text. A
' timer-driven text change, or a click on a search-mode menu item, goes through SearchByType,
' which turns the mode's item name into column flags for SearchRows. SearchRows then shows or
' hides each row according to MatchSearchText. The background loader flags missing tracks through
' IsExist, ShowLostFiles turns those flags into a cell state, and the search-mode handlers keep
' exactly one menu item checked so this timer handler can find the active mode.
Imports SharePodLib.Parsers.iTunesDB
Imports SharePodLib
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik

Partial Public Class frmMediaBase
    Inherits frmDeviceBase

#Region "字段"

#End Region

#Region "替换"

    ''' <summary>
    ''' Only the first checked menu item is used, and the loop returns right after it; if no item is
    ''' checked, the text change filters nothing.
    ''' </summary>
    Private Sub txtSearch_TextChangedByTimer(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChangedByTimer
        '搜索
        Dim tmpToolStripItem As ToolStripMenuItem
        For Each tmpToolStripItem In cmsSearch.Items
            If tmpToolStripItem.Checked Then
                '左右搜索
                SearchByType(tmpToolStripItem.Name)
                Return
            End If
        Next
    End Sub

    Private Sub btnCheck_SizeChanged(sender As Object, e As EventArgs) Handles btnCheck.SizeChanged
        ' Lays the four buttons out left to right from x=10 with 10 px gaps, keeping each button's
        ' Top. For example, if btnImport is 80 px wide, btnExport starts at 100. Moving btnCheck
        ' does not change its size, so this handler is not raised again.
        btnImport.Location = New Point(10, btnImport.Top)
        btnExport.Location = New Point(btnImport.Right + 10, btnExport.Top)
        btnDelete.Location = New Point(btnExport.Right + 10, btnDelete.Top)
        btnCheck.Location = New Point(btnDelete.Right + 10, btnCheck.Top)
    End Sub
#End Region

#Region "方法"

    '获取项目
    Private Sub LoadMedia_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try
            If mIPod IsNot Nothing AndAlso mIPod.Tracks IsNot Nothing Then
                ' The loop below walks this separate list rather than Tracks.Items itself.
                Dim tracks As New List(Of Track)
                For Each t As Track In mIPod.Tracks.Items
                    tracks.Add(t)
                Next
                For Each t As Track In tracks
                    ' Only tracks of the selected media type are checked on the device through
                    ' AFC, plus video podcasts when Podcast is selected. IsExist is only ever set
                    ' to False here, never back to True.
                    If mSelectMediaType = t.MediaType AndAlso Not mDevice.ExistsByAFC(t.FilePath) Then
                        t.IsExist = False
                    ElseIf mSelectMediaType = SharePodLib.Parsers.iTunesDB.MediaType.Podcast AndAlso t.MediaType = SharePodLib.Parsers.iTunesDB.MediaType.VideoPodcast Then
                        '视频播客也归到播客里
                        If Not mDevice.ExistsByAFC(t.FilePath) Then
                            t.IsExist = False
                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            ' The exception is logged and shown but not rethrown, so the worker still completes
            ' and ShowMediaItems runs unless the work was cancelled.
            Common.Log("加载媒体库出错：" & ex.ToString)
            ShowErrorMessage(ex.ToString)
        End Try
    End Sub

    Private Sub LoadMedia_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        If Not e.Cancelled Then
            ShowMediaItems()
        End If
    End Sub

    Private Sub ShowLostFiles()      '显示文件丢失的媒体项
        dgvDetail.SuspendLayout()

        Dim tmpRow As tbDataGridViewRow
        Dim tmpTrack As Track
        For Each tmpRow In dgvDetail.Rows
            ' Each row's Tag holds its Track, and rows whose track was flagged missing get the
            ' FileNoExist state on their button cell.
            tmpTrack = tmpRow.Tag

            If Not tmpTrack.IsExist Then
                CType(tmpRow.Cells("coButton"), tbDataGridViewMediaCell).tbCellStatus = CellButtonStyle.FileNoExist
            End If
        Next

        dgvDetail.ResumeLayout()
    End Sub

    Private Sub SearchByType(ByVal strType As String)         '实现左右搜索
        ' Layout is suspended while many rows change visibility. A type name not listed here
        ' leaves every row as it was.
        dgvDetail.SuspendLayout()
        Select Case strType
            Case "tsmiAll"
                SearchRows(True, True, True)
            Case "tsmiTitle"
                SearchRows(True, False, False)
            Case "tsmiArtist"
                SearchRows(False, True, False)
            Case "tsmiAlbum"
                SearchRows(False, False, True)
        End Select
        dgvDetail.ResumeLayout()
    End Sub

    '当isTitle=True分别对Title搜索，isArtist=True分别对艺术家搜索，如果两个都是False，则isAlbum=True对专辑搜索
    '如果都是true则全部搜索
    Private Sub SearchRows(ByVal isTitle As Boolean, ByVal isArtist As Boolean, ByVal isAlbum As Boolean)
        Dim tmpContent As String                        '搜索内容
        ' The key is trimmed and lowercased once, and MatchSearchText lowercases the cell text, so
        ' matching ignores case. An all-space key counts as empty and shows every row.
        tmpContent = txtSearch.Text.Trim.ToLower

        If tmpContent.Length = 0 Then                           '搜索内容为空，恢复到默认视图，即显示所有项目
            Dim tmpRow As DataGridViewRow
            For Each tmpRow In dgvDetail.Rows
                If Not tmpRow.Visible Then
                    tmpRow.Visible = True
                End If
            Next
        Else    '搜索内容有东西
            Dim tmpRow As DataGridViewRow
            '搜索题目、作者与专辑
            For Each tmpRow In dgvDetail.Rows
                ' The first enabled column that matches makes the row visible. For example,
                ' "tsmiArtist" passes (False, True, False), so only the artist column is tested.
                ' Appending "" turns a null cell value into an empty string before CStr.
                If isTitle AndAlso MatchSearchText(CStr(tmpRow.Cells("coFileName").Value & ""), tmpContent) Then
                    tmpRow.Visible = True
                ElseIf isArtist AndAlso MatchSearchText(CStr(tmpRow.Cells("coArtist").Value & ""), tmpContent) Then
                    tmpRow.Visible = True
                ElseIf isAlbum AndAlso MatchSearchText(CStr(tmpRow.Cells("coAlbum").Value & ""), tmpContent) Then
                    tmpRow.Visible = True
                Else
                    tmpRow.Visible = False
                End If
            Next
        End If
    End Sub

    Private Function MatchSearchText(ByVal strText As String, ByVal strKey As String) As Boolean
        Dim tmpText As String = strText.ToLower
        Dim tmpPinyin As String = PinYinClass.GetPinYin(tmpText, PinYinOptions.Default).ToLower      '获得汉字的拼音
        Dim tmpFirstLetters As String = PinYinClass.GetPinYin(tmpText, PinYinOptions.FirstLetterOnly).ToLower
        ' There are three tests: the plain text contains the key, the full pinyin starts with the
        ' key (prefix only), or the string of first letters contains the key. Any one of them is
        ' enough.
        If tmpText.Contains(strKey) OrElse tmpPinyin.StartsWith(strKey) OrElse tmpFirstLetters.Contains(strKey) Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#Region "搜索方式"

    Protected Sub txtSearch_SearchTypeClick(sender As Object, e As System.EventArgs)
        ' Drops the mode menu just under the search box, 10 px in from its left edge.
        cmsSearch.Show(txtSearch, New Point(10, txtSearch.Height - 4))
    End Sub

    ''' <summary>
    ''' Unchecks every item and then checks this one, so exactly one mode stays checked for the
    ''' timer handler, then re-runs the search at once with the new mode.
    ''' </summary>
    Private Sub tsmiAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiAll.Click     '单击不同搜索方式
        Dim tmpItem As ToolStripMenuItem
        For Each tmpItem In cmsSearch.Items
            tmpItem.Checked = False
        Next
        tsmiAll.Checked = True
        SearchByType("tsmiAll")
    End Sub

    Private Sub tsmiTitle_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tmpItem As ToolStripMenuItem
        For Each tmpItem In cmsSearch.Items
            tmpItem.Checked = False
        Next
        tsmiTitle.Checked = True
        SearchByType("tsmiTitle")
    End Sub

    Private Sub tsmiArtist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiArtist.Click
        Dim tmpItem As ToolStripMenuItem
        For Each tmpItem In cmsSearch.Items
            tmpItem.Checked = False
        Next
        tsmiArtist.Checked = True
        SearchByType("tsmiArtist")
    End Sub

    Private Sub tsmiAlbum_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tmpItem As ToolStripMenuItem
        For Each tmpItem In cmsSearch.Items
            tmpItem.Checked = False
        Next
        tsmiAlbum.Checked = True
        SearchByType("tsmiAlbum")
    End Sub

#End Region

End Class

End Namespace
