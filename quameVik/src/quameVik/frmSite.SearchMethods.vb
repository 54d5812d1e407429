' Runs a song search and lists the matches in a grid, then starts downloads from that grid.
' InitCtrls starts bgwSearch unless it is already busy, and it brings the search panel to the
' front. The worker sends an HTTP GET with the search term on a separate thread, and it also
' queries DownloadCache into searchResult. The completion handler fills dgvMusic from
' searchResult, sorted by title. DownloadUri passes a row's format, code, URI and button cell to a
' background thread, which queues a task on multiThreadDownload and shows its progress.
Imports System.Data.SQLite
Imports System.Web
Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmSite
    Inherits frmDeviceBase

    ''' <summary>
    ''' Maps a URL to its browser control; btnReturn indexes it with NavigateURL, which throws if
    ''' that URL has no entry.
    ''' </summary>
    Dim siteInfo As Dictionary(Of String, tbWebBrowserEx)
    Dim multiThreadDownload As Welmero.CoreFoundation.MultiThreadDownload
    ''' <summary>
    ''' True while the search panel is in front, set by InitCtrls and cleared by btnReturn.
    ''' </summary>
    Dim switching As Boolean

    ''' <summary>
    ''' Written by the worker thread in bgwSearch_DoWork and read afterwards on the UI thread when
    ''' the grid is filled.
    ''' </summary>
    Dim searchResult As DataTable

#Region "搜索方法组"

    ''' <summary>
    ''' The IsBusy guard keeps a second Enter from calling RunWorkerAsync on a running worker, which
    ''' would throw; the panel is still brought forward either way. ReadOnly is set here and cleared
    ''' again in the completion handler.
    ''' </summary>
    Private Sub InitCtrls()
        If Not bgwSearch.IsBusy Then
            SetDBString(Me.lblResInfo, Language.GetString("Search_results_none"))
            lblNoneResult.Visible = False
            txtSearch.ReadOnly = True
            dgvMusic.Rows.Clear()
            bgwSearch.RunWorkerAsync()
        End If

        switching = True
        pnlSearch.BringToFront()
    End Sub

    Private Sub btnReturn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        switching = False
        siteInfo(NavigateURL).BringToFront()
    End Sub

    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Only Enter starts a search, and only while the box is enabled.
        If e.KeyCode = Keys.Return Then
            If txtSearch.Enabled Then
                InitCtrls()
            End If
        End If
    End Sub

    Private Sub SearchTipsShow()
        ' With 12 rows the label reads the localized prefix followed by "12".
        If dgvMusic.Rows.Count <> 0 Then
            lblResInfo.Text = Language.GetString("Search_results") & dgvMusic.Rows.Count.ToString()
        Else
            SetDBString(Me.lblResInfo, "")
        End If
    End Sub

    ''' <summary>
    ''' Receives the trimmed search term as the Thread.Start argument. The response is closed
    ''' without being read, and any failure, including the 5-second timeout, is logged and
    ''' swallowed.
    ''' </summary>
    Private Sub OnWorkerProcess(ByVal sender As Object)
        Dim macAddress As String = Nothing
        Dim url As String = Nothing
        Dim request As System.Net.HttpWebRequest = Nothing
        Dim key As String
        Dim readStream As Stream, writeStream As Stream
        Dim format As String
        Dim response As System.Net.HttpWebResponse
        Try
            key = CStr(HttpUtility.UrlEncode(sender))
            macAddress = Welmero.CoreFoundation.Common.GetMacAddress()
            format = "http://search.example/audio/?key={0}&page_no=1&mac={1}&istmp1=1{2}"
            ' A term like "a b" is encoded as "a+b". The third placeholder is filled with an empty
            ' string, so the query ends at istmp1=1 and is followed by a 14-digit local timestamp.
            url = String.Format(format, key, macAddress, String.Empty) & "&timestamp=" & Date.Now.ToString("yyyyMMddHHmmss")
            request = Nothing
            response = Nothing
            readStream = Nothing
            writeStream = Nothing
            request = CType(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)
            request.KeepAlive = False
            request.Timeout = 5000
            request.Method = "GET"
            response = CType(request.GetResponse(), System.Net.HttpWebResponse)
            response.Close()
        Catch ex As Exception
            Call Welmero.CoreFoundation.Common.Log("OnWorkerProcess() errors: " & ex.ToString())
        End Try
    End Sub

    Private Sub bgwSearch_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwSearch.DoWork
        Try
            ' The request runs on its own background thread, so the local cache search below does
            ' not wait for it or depend on its outcome.
            Dim engineThread As New Threading.Thread(AddressOf OnWorkerProcess)
            engineThread.IsBackground = True
            engineThread.Start(txtSearch.Text.Trim())

            ' If this throws, searchResult keeps its earlier value, which may be Nothing.
            searchResult = DownloadCache.Search(txtSearch.Text.Trim)
        Catch ex As Exception
            Call Welmero.CoreFoundation.Common.Log("bgwSearch_DoWork() errors: " + ex.ToString())
        End Try

    End Sub

    Private Sub bgwSearch_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        txtSearch.ReadOnly = False

        Dim doc As New Xml.XmlDocument()

        ' Any failure here, including searchResult being Nothing, is swallowed, and the grid keeps
        ' whatever rows were added before it.
        Try
            InitPlayListDataGridView(dgvMusic)

            ' An empty filter selects every row, and the sort string orders the rows by title
            ' ascending.
            For Each dr As DataRow In searchResult.Select("", "title asc")
                Dim format As String = Welmero.CoreFoundation.Common.GetValue(Of String)(dr(P2Constants.FORMAT), "")
                Dim downinfo As String = ""

                ' Formats other than wav, png and lrc leave the info text empty.
                If format = "wav" Then
                    downinfo = Language.GetString("Search_two_wav")
                ElseIf format = "png" Then
                    downinfo = Language.GetString("Search_two_png")
                ElseIf format = "lrc" Then
                    downinfo = Language.GetString("Search_two_lkc")
                End If

                Dim dur As Integer = Welmero.CoreFoundation.Common.GetValue(Of Integer)(dr(P2Constants.DURATION), 0)
                ' A zero or negative duration shows blank. The same rule applies to the size
                ' below.
                Dim durStr As String = CStr(IIf(dur > 0, Utility.FormatDuration(dur), ""))
                Dim fsize As Integer = Welmero.CoreFoundation.Common.GetValue(Of Integer)(dr(P2Constants.FSIZE), 0)
                Dim fsizeStr As String = CStr(IIf(fsize > 0, Utility.FormatFileSize(fsize), ""))

                ' The arguments follow the grid's column order. The code, parent code and format
                ' go into trailing columns that later lookups read by column name.
                Dim index As Integer = Me.dgvMusic.Rows.Add(False, Welmero.CoreFoundation.Common.GetValue(Of String)(dr(P2Constants.TITLE), ""), Welmero.CoreFoundation.Common.GetValue(Of String)(dr(P2Constants.AUTHOR), ""), Welmero.CoreFoundation.Common.GetValue(Of String)(dr(P2Constants.ALBUM), ""), durStr, fsizeStr, downinfo, Language.GetString("Search_addPlayList"), Language.GetString("Search_Download"), Welmero.CoreFoundation.Common.GetValue(Of String)(dr.Item(P2Constants.CODE), ""), Welmero.CoreFoundation.Common.GetValue(Of String)(dr.Item(P2Constants.PARENT_CODE), ""), format, "")

                Dim buttonCell As Welmero.Components.tbDataGridViewButtonCell = dgvMusic.Rows(index).Cells(2)
                buttonCell.tbImageMouseHover = ResizeImage(My.Resources.btn_4_white, 2, 4)
            Next

            dgvMusic.ResumeLayout()

            If dgvMusic.Rows.Count = 0 Then
                lblNoneResult.Visible = True
                ShowNoneResult()
            Else
                lblNoneResult.Visible = False
            End If

            SearchTipsShow()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Which column supplies the code depends on the format; any other format sends an empty code.
    ''' The array order must match the unpacking in DownloadWorkerProcess.
    ''' </summary>
    Private Sub DownloadUri(ByVal format As String, ByVal index As Integer, ByVal uri As String, ByVal buttonCell As tbDataGridViewButtonCell)
        Dim code As String
        Dim thread As Threading.Thread

        code = String.Empty
        If format = "wav" Then
            code = CStr(dgvMusic("colCode", index).Value)
        ElseIf format = "png" Then
            code = CStr(dgvMusic("colPicUrl", index).Value)
        ElseIf format = "lrc" Then
            code = CStr(dgvMusic("colLrcUrl", index).Value)
        End If

        thread = New Threading.Thread(AddressOf DownloadWorkerProcess)
        thread.IsBackground = True
        thread.Start(New Object() {format, code, uri, buttonCell})
    End Sub

    Private Sub DownloadWorkerProcess(ByVal params As Object)
        Dim buttonCell As Welmero.Components.tbDataGridViewButtonCell = Nothing
        Dim code As String = Nothing, url As String = Nothing
        Dim item As MultiThreadDownloadItem = Nothing
        Dim format As String
        Try
            ' The indices follow the array built in DownloadUri: format, code, url, then button
            ' cell.
            format = CStr(params(0))
            code = CStr(params(1))
            url = CStr(params(2))
            buttonCell = CType(params(3), Welmero.Components.tbDataGridViewButtonCell)

            item = Nothing
            If (format = "wav") Then
                item = multiThreadDownload.NewTask(New AudioDownloadItemInfo(code, url))
            ElseIf (format = "png") Then
                item = multiThreadDownload.NewTask(New ImageDownloadItemInfo(code, url))
            ElseIf (format = "lrc") Then
                item = multiThreadDownload.NewTask(New LyricDownloadItemInfo(code, url))
            End If

            ' An unrecognized format creates no task, so the cell is left unchanged. Exceptions on
            ' this thread are swallowed.
            If (item IsNot Nothing) Then
                buttonCell.Show(item.ItemInfo.Progress)
            End If

        Catch ex As Exception
        End Try

    End Sub


#End Region

End Class
End Namespace
