Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmSite

    ''' <summary>The search part of the page: its grid, the search box, the worker and the downloads it starts.</summary>
    Private Sub InitSearchComponents()
        siteInfo = pWebItems
        multiThreadDownload = Welmero.CoreFoundation.MultiThreadDownload.Instance()
        InitPlayListDataGridView(dgvMusic)
        dgvMusic.ResumeLayout()
        AddHandler txtSearch.KeyDown, AddressOf txtSearch_KeyDown
        AddHandler bgwSearch.RunWorkerCompleted, AddressOf bgwSearch_RunWorkerCompleted
        AddHandler dgvMusic.CellClick, AddressOf OnDataGridViewDownloadLinkCellClick
        AddHandler multiThreadDownload.DownloadItemCompleted, AddressOf mDownManage_DownloadItemCompleted
    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        If multiThreadDownload IsNot Nothing Then
            RemoveHandler multiThreadDownload.DownloadItemCompleted, AddressOf mDownManage_DownloadItemCompleted
        End If
        MyBase.OnFormClosed(e)
    End Sub

    ''' <summary>Shows the search panel with the results for the text in txtSearch.</summary>
    Private Sub ViewSite()
        InitCtrls()
    End Sub

    ''' <summary>The key of the site the search was opened from (the name of the tree node selected).</summary>
    Private ReadOnly Property NavigateURL As String
        Get
            If tvwDevice.SelectedNode Is Nothing Then Return String.Empty
            Return tvwDevice.SelectedNode.Name
        End Get
    End Property

    ''' <summary>Shows the text on the label (from any thread).</summary>
    Private Sub SetDBString(ByVal label As Label, ByVal text As String)
        If label.InvokeRequired Then
            label.Invoke(New Action(Of Label, String)(AddressOf SetDBString), label, text)
            Return
        End If
        label.Text = text
    End Sub

    ''' <summary>
    ''' The result grid's columns, in the order the search adds a row's values (check, title, artist,
    ''' album, duration, size, download kind, listen, download, code, picture address, format, lyric
    ''' address), then the hidden source and addresses of a song; the grid's layout stays suspended
    ''' until the rows are in.
    ''' </summary>
    Private Sub InitPlayListDataGridView(ByVal dgv As tbDataGridView)
        dgv.SuspendLayout()
        dgv.Rows.Clear()
        dgv.Columns.Clear()
        dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(Boolean), "colCheck", "", 26, True, False))
        dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "colName", Language.GetString("Search_title"), 180, True, True))
        dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewButtonColumn), "colSinger", Language.GetString("Search_artist"), 110, True, False))
        dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "colAlbum", Language.GetString("Search_album"), 110, True, False))
        dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "colDuration", Language.GetString("Search_duration"), 60, True, False))
        dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "colSize", Language.GetString("Search_size"), 70, True, False))
        dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "colDownInfo", "", 80, True, False))
        dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewButtonColumn), "colListen", "", 80, True, False))
        dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewButtonColumn), "colDownload", "", 80, True, False))
        For Each hidden As String In New String() {"colCode", "colPicUrl", "colFormat", "colLrcUrl", "colSource", "colUrl", "colSong"}
            dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(String), hidden, "", 10, False, False))
        Next
    End Sub

    ''' <summary>Tells on the "no result" label that nothing was found for the text searched.</summary>
    Private Sub ShowNoneResult()
        lblNoneResult.Text = String.Format("{0} ""{1}""", Language.GetString("Search_results_none"), txtSearch.Text.Trim())
        lblNoneResult.BringToFront()
    End Sub

    ''' <summary>The index-th (from 1) of count equal pictures side by side in img (a button's state pictures).</summary>
    Private Function ResizeImage(ByVal img As Image, ByVal index As Integer, ByVal count As Integer) As Image
        Dim w As Integer = Math.Max(1, img.Width \ count)
        Dim bmp As New Bitmap(w, img.Height)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.DrawImage(img, New Rectangle(0, 0, w, img.Height), New Rectangle((index - 1) * w, 0, w, img.Height), GraphicsUnit.Pixel)
        End Using
        Return bmp
    End Function

    ''' <summary>Downloads the song of the row (its song address, else the address the search gave as its code) under the file name given.</summary>
    Private Sub DownloadMusic(ByVal musicName As String, ByVal rowIndex As Integer, ByVal fileName As String, ByVal btnCell As tbDataGridViewButtonCell)
        Dim url As String = CStr(dgvMusic("colSong", rowIndex).Value) & ""
        If url.Length = 0 Then url = CStr(dgvMusic("colCode", rowIndex).Value) & ""
        Dim info As MultiThreadDownloadItemInfo = MP3Download.Download(url, fileName, musicName)
        If info Is Nothing Then Return
        Dim item As MultiThreadDownloadItem = multiThreadDownload.NewTask(info)
        If item IsNot Nothing Then btnCell.Show(item.ItemInfo.Progress)
    End Sub

End Class
End Namespace
