' Drives the site form's music grid: a row's download button starts a download and locks itself,
' the listen column resolves a path or URL from the row's source type, and menu items rerun the
' search with a row's title or album. The download cell's text and Tag are shared with the
' completion handler, which matches the Tag against the finished item's URL.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmSite
    Inherits frmDeviceBase

    Private Sub OnDataGridViewDownloadLinkCellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Dim btnCell As Welmero.Components.tbDataGridViewButtonCell
        Dim newFileName, musicName As String
        Dim musicInfo As MusicInfo
        Dim sourceType, pathOrUrl, url As String
        Dim objColumnName As String

        ' Row index -1 is the header row, so header clicks do nothing.
        If e.RowIndex = -1 Then Exit Sub

        objColumnName = dgvMusic.Columns(e.ColumnIndex).Name

        Select Case objColumnName
            Case "colDownload"
                btnCell = dgvMusic.Rows(e.RowIndex).Cells("colDownload")
                ' Only a row still showing the download text the search gave it starts a download.
                ' Rows already downloading or finished ignore further clicks.
                If btnCell.Value <> Language.GetString("Search_Download") Then
                    Exit Sub
                End If

                ' The file is named after the album, not the song; a null album becomes an empty
                ' string through the & "" join, leaving only ".mp3" to be cleaned of characters
                ' Windows forbids.
                newFileName = Welmero.CoreFoundation.Common.ReplaceWinIllegalName((dgvMusic("colAlbum", e.RowIndex).Value & "").ToString().Trim() & ".mp3")
                musicName = CStr(dgvMusic("colName", e.RowIndex).Value)

                Dim mDown As MultiThreadDownloadItem = Nothing
                DownloadMusic(musicName, e.RowIndex, newFileName, btnCell)

                ' The Tag must stay a non-Nothing string, or the completion handler skips this
                ' cell; the matching hover image and disabled state give no feedback to further
                ' clicks.
                btnCell.Tag = String.Empty
                btnCell.Value = Language.GetString("sponsor_button_downloading")
                btnCell.tbImageMouseHover = btnCell.tbImageMouseLeave
                btnCell.Enabled = False

            Case "colListen"
                pathOrUrl = ""
                sourceType = CStr(dgvMusic("colSource", e.RowIndex).Value)

                musicInfo = New MusicInfo()
                musicInfo.Title = CStr(dgvMusic("colName", e.RowIndex).Value)
                musicInfo.Artist = CStr(dgvMusic("colSinger", e.RowIndex).Value)
                musicInfo.Album = CStr(dgvMusic("colAlbum", e.RowIndex).Value)

                If sourceType = "google" Then
                    url = CStr(dgvMusic("colUrl", e.RowIndex).Value)
                    musicInfo.Url = url
                    ' Appending "" turns a Nothing result from the check-code form into an empty
                    ' string, so the length test below can run.
                    pathOrUrl = MP3Download.ShowGoogleCheckCodeForm(url, mApplication) & ""
                ElseIf sourceType = "down" Then
                    ' Only the "down" source is trimmed; an unrecognised source type leaves
                    ' pathOrUrl empty and leads to the message below.
                    pathOrUrl = Trim(CStr(dgvMusic("colSong", e.RowIndex).Value))
                ElseIf sourceType = "btn_down" Then
                    pathOrUrl = CStr(dgvMusic("colSong", e.RowIndex).Value)
                End If

                If pathOrUrl.Length <= 0 Then
                    ' The message box is owned by this form when it has no parent, otherwise by
                    ' the application window.
                    tbMessageBox.Show(IIf(Me.Parent Is Nothing, Me, mApplication), Language.GetString("tips_no_values"), Language.GetString("sponsor_title_information"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
        End Select
    End Sub

    Public Sub mDownManage_DownloadItemCompleted(ByVal sender As Object, ByVal e As MultiThreadDownloadCompletedEventArgs)
        Dim downItem As MultiThreadDownloadItem
        Dim row As tbDataGridViewRow

        downItem = CType(sender, MultiThreadDownloadItem)
        If downItem Is Nothing Then Exit Sub

        '恢复所有的单元格
        For Each row In dgvMusic.Rows
            If row Is Nothing OrElse row.Cells("colDownload").Tag Is Nothing Then
                Continue For
            End If

            ' Only rows still showing the downloading text are checked; clearing Tag afterwards
            ' makes later completions skip the row at the earlier Tag check.
            If row.Cells("colDownload").Value = Language.GetString("sponsor_button_downloading") Then
                If TypeOf row.Cells("colDownload").Tag Is String Then
                    If row.Cells("colDownload").Tag = downItem.ItemInfo.Url Then
                        row.Cells("colDownload").Value = Language.GetString("sponsor_button_downloaded")
                        row.Cells("colDownload").Tag = Nothing
                    End If
                End If
            End If
        Next
    End Sub

    Private Sub munSearchName_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim res As String
        Dim row As DataGridViewRow

        res = ""
        ' Only the first row in the selection is used, because Exit For stops after it.
        For Each row In dgvMusic.SelectedRows
            res = row.Cells("colName").Value & ""
            Exit For
        Next
        If Len(res) = 0 Then Exit Sub

        ' Calling InitCtrls after setting the search box reruns the search with the row's title.
        txtSearch.Text = res
        InitCtrls()
    End Sub

    Private Sub munSearchAlbum_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles munSearchAlbum.Click
        Dim text As String
        Dim row As DataGridViewRow

        text = ""
        For Each row In dgvMusic.SelectedRows
            text = row.Cells("colAlbum").Value & ""
            Exit For
        Next
        If Len(text) = 0 Then Exit Sub

        txtSearch.Text = text
        InitCtrls()
    End Sub

End Class

End Namespace
