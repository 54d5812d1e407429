' Turns a row's update entry into a download task, a dialog or an embedded web page, and runs
' batch updates and background update checks. The download URL is resolved by ShortHandType. Some
' branches show a reusable web form inside pnlContainer, looked up by the name Me.Name & "Web".
' changeDisplay and HideUpdateWeb swap the back button with the refresh and batch buttons while
' that page is open. updateItems supplies the grid rows for batch updates, and checkThread keeps
' update checks from running twice at once.
Imports System.Threading
Imports SoftUpdateItem = Welmero.AppUnion.LocalSoftRowInfo
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class LocalSoftUpdateForm
    Inherits tbBaseGuiForm

    Private updateGrid As tbDataGridView
    Private clearedByRefresh As Boolean
    ''' <summary>
    ''' Kept so Start2CheckUpdate can refuse to start a new check while the previous thread has not
    ''' reached Stopped.
    ''' </summary>
    Private checkThread As Thread
    ''' <summary>
    ''' Only its Count is read here, by the batch update, to decide whether to show a message
    ''' instead of updating.
    ''' </summary>
    Private appUpdates As Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara))
    ''' <summary>
    ''' Each value gives its grid row through GetRow, which the batch update reads for the operation
    ''' cell and IsUpdate flag.
    ''' </summary>
    Private updateItems As Dictionary(Of String, SoftUpdateItem)
    Private mainApp As IApplication

    ''' <summary>
    ''' Picks a path by ShortHandType. Node and Plugin queue a download from an interface-resolved
    ''' URL. Net-disk types try an analysis dialog, then either a support-checked download, the
    ''' embedded web page or a CheckCodeAppTrackr dialog. Other types open the web page directly. A
    ''' Nothing entry returns before anything runs.
    ''' </summary>
    Private Sub analyInstallDownloadUrl(e As SoftUpdatePara, r As DataGridViewRow)
        If e Is Nothing Then
            Return
        End If
        Dim strUrl As String = e.SoftUpdateUrl
        Dim identifier As String = e.Identifier
        Dim isBackInfo As Boolean = e.IsBackInfo
        Dim s As FileSharingPackageInfo = GetItemByRow(CType(r, tbDataGridViewRow)).GetPackageInfo()

        Select Case e.ShortHandType
            Case ShortHandType.Node, ShortHandType.Plugin
                Dim strDownloadUrl As String = CheckDownloadClass.GetUrlFromInterface(strUrl)
                ' An empty resolved URL only shows a message, and no task is queued.
                If Len(strDownloadUrl) = 0 Then
                    MessageBox.Show(Me.Application.Language.GetString(""), Me.Application.Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Dim newDownloadInfo As MultiThreadDownloadItemInfo = CheckDownloadClass.GetNewDownloadInfo(strDownloadUrl, isBackInfo, identifier, CType(s, PackageInfo))
                    CheckDownloadClass.NewTask(True, CType(CType(mainApp, IServiceProvider).GetService(GetType(MultiThreadDownload)), MultiThreadDownload), newDownloadInfo, "")
                End If

            Case ShortHandType.p115, ShortHandType.Baidu, ShortHandType.SkyDrive
                Dim diskSource As NetDiskSource = HtmlHelper.NetDiskSourceFromShortHandType(e.ShortHandType)
                If diskSource <> NetDiskSource.SkyDrive Then
                    ' objForm is typed Object, so ShowDialog, IsDownload, Url and IsGoTo115Url are
                    ' resolved by late binding at run time.
                    Dim objForm As Object = CoreDownloadHelper.Instance(mainApp).Analyse115DownloadUrlForm(diskSource, strUrl, mainApp.Language, CType(mainApp, Form), identifier, "")
                    objForm.ShowDialog()
                    If objForm.IsDownload = True Then
                        If CStr(objForm.Url).Length > 0 Then
                            Dim downloadInfo As MultiThreadDownloadItemInfo = CheckDownloadClass.GetNewDownloadInfo(CStr(objForm.Url), s.Identifier, s.Version, s.Name, isBackInfo, identifier, strUrl)
                            CheckDownloadClass.NewTask(True, CType(CType(mainApp, IServiceProvider).GetService(GetType(MultiThreadDownload)), MultiThreadDownload), downloadInfo, "")
                            ' Exit Select skips the support check below, but the progress-cell
                            ' reset after End Select still runs.
                            Exit Select
                        End If
                    ElseIf objForm.IsGoTo115Url = False Then
                        Exit Select
                    End If
                End If

                If Not CheckDownloadUrlHelper.IsSupport(strUrl) Then
                    Dim itemInfo As MultiThreadDownloadItemInfo = CheckDownloadClass.GetNewDownloadInfo(strUrl, isBackInfo, identifier, s)
                    Dim blnChecked As Boolean = CBool(CheckDownloadUrlHelper.CheckDownload(mainApp, "", itemInfo, True))
                    ' The embedded page is shown only when CheckDownload reports failure, so a
                    ' passing check needs no further UI here.
                    If Not blnChecked Then
                        ' The web form is created once and reused. A lookup by name that finds
                        ' nothing yields Nothing, which triggers creation.
                        Dim web As iPhoneUpdateWebForm = CType(pnlContainer.Controls(Me.Name & "Web"), iPhoneUpdateWebForm)
                        If web Is Nothing Then
                            web = New iPhoneUpdateWebForm(mainApp, "")
                            web.Name = Me.Name & "Web"
                            Utility.AddForm2Panel(web, pnlContainer)
                            ' Clearing before setting keeps exactly one back handler attached.
                            web.VisibilityChanged = Nothing
                            web.VisibilityChanged = AddressOf HideUpdateWeb
                        End If
                        changeDisplay(True)
                        pbIcon.Image = Utility.GetThumbnail(s.AppIcon, pbIcon.Size)
                        lblSoftInfo.Text = s.Name & "" & s.Version & ""
                        web.ShowGuestUrl(strUrl, Language.GetString(""), s.Identifier, s.Version, s.Name, isBackInfo, identifier)
                    End If
                Else
                    Dim newDownloadInfo2 As MultiThreadDownloadItemInfo = CheckDownloadClass.GetNewDownloadInfo(strUrl, s.Identifier, s.Version, s.Name, "", identifier, "")
                    Dim checkCodeapptrackrForm As New CheckCodeAppTrackr(mainApp, strUrl, newDownloadInfo2, "", identifier)
                    checkCodeapptrackrForm.ShowDialog(CType(mainApp, IWin32Window))
                    checkCodeapptrackrForm.Dispose()
                End If

            Case Else
                Dim web As iPhoneUpdateWebForm = CType(pnlContainer.Controls(Me.Name & "Web"), iPhoneUpdateWebForm)
                If web Is Nothing Then
                    web = New iPhoneUpdateWebForm(mainApp, "")
                    web.Name = Me.Name & "Web"
                    Utility.AddForm2Panel(web, pnlContainer)
                    web.VisibilityChanged = Nothing
                    web.VisibilityChanged = AddressOf HideUpdateWeb
                End If
                changeDisplay(True)
                pbIcon.Image = Utility.GetThumbnail(s.AppIcon, pbIcon.Size)
                lblSoftInfo.Text = s.Name & "" & s.Version & ""
                web.ShowGuestUrl(strUrl, Language.GetString(""), s.Identifier, s.Version, s.Name, isBackInfo, identifier)
        End Select

        ' Runs after every branch, including early Exit Select paths, so the row's install-failed
        ' text is always cleared.
        Dim dataGridViewProgressCell As tbDataGridViewProgressCell = CType(r.Cells("progress"), tbDataGridViewProgressCell)
        dataGridViewProgressCell.tbInstallFailedText = ""
    End Sub

    ''' <summary>
    ''' Returns a screen point inside the row's operation cell, 7 px from its left and two thirds of
    ''' its height plus 2 px down. For example, a 30 px cell gives an offset of (7, 22).
    ''' </summary>
    Private Function GetEndPoint(e As DataGridViewRow) As Point
        Dim gridLocation As Point = updateGrid.Location
        Dim cellRect As Rectangle = updateGrid.GetCellDisplayRectangle(updateGrid.Columns("operation").Index, e.Index, False)
        Dim offsetPoint As Point = cellRect.Location
        Dim offset As New Point(7, CInt(cellRect.Height * 2 / 3 + 2))
        Dim cellPoint As Point = offsetPoint + CType(offset, Size)
        Return updateGrid.PointToScreen(gridLocation + CType(cellPoint, Size))
    End Function

    ''' <summary>
    ''' Serves as both the back button action and the web form's VisibilityChanged handler. Buttons
    ''' are restored even when no web form exists.
    ''' </summary>
    Private Sub HideUpdateWeb()
        changeDisplay(False)
        Dim web As iPhoneUpdateWebForm = CType(pnlContainer.Controls(Me.Name & "Web"), iPhoneUpdateWebForm)

        If web Is Nothing Then Return
        Utility.SetVisable(web, False)
    End Sub

    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        HideUpdateWeb()
    End Sub

    ''' <summary>
    ''' Moves every child of pnlContainer to the origin and makes it fill the panel.
    ''' </summary>
    Private Sub SetControlDock(ByVal sender As Object, ByVal e As System.EventArgs)
        For Each SubItem As System.Windows.Forms.Control In Me.pnlContainer.Controls
            SubItem.Location = New System.Drawing.Point(0, 0)
            SubItem.Dock = DockStyle.Fill
        Next
    End Sub

    ''' <summary>
    ''' True shows the back button and hides refresh and batch. False does the reverse. The back
    ''' button is first moved onto refresh's position so the two appear to swap in place.
    ''' </summary>
    Private Sub changeDisplay(ByVal bln As Boolean)
        If btnBack.Location <> btnRefresh.Location Then
            btnBack.Location = btnRefresh.Location
        End If
        Utility.SetVisable(btnBack, bln)
        btnRefresh.Visible = Not bln
        btnUpdateBatch.Visible = Not bln
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        ' Reset before the check starts.
        clearedByRefresh = False
        Start2CheckUpdate()
    End Sub

    ''' <summary>
    ''' Queues rows whose operation cell is enabled and whose IsUpdate is set, and counts rows with
    ''' a disabled cell separately. Buttons stay disabled throughout and are re-enabled on every
    ''' path.
    ''' </summary>
    Private Sub btnUpdateBatch_Click(sender As Object, e As EventArgs)
        Dim listUpdateIPA As List(Of tbDataGridViewRow)
        Dim cell As tbDataGridViewButtonCell
        Dim msg As String
        Dim iCountExistPackageInfo As Integer
        Dim blnUpdate As Boolean

        UpdateControlStatus(False)
        listUpdateIPA = New List(Of tbDataGridViewRow)
        iCountExistPackageInfo = 0
        For Each para As SoftUpdateItem In updateItems.Values
            cell = CType(para.GetRow().Cells("operation"), tbDataGridViewButtonCell)
            If Not cell.Enabled Then
                iCountExistPackageInfo += 1
            ElseIf para.IsUpdate Then
                listUpdateIPA.Add(para.GetRow())
            End If
        Next

        ' Shows a message instead of updating when appUpdates has entries but no row is queued.
        If appUpdates.Count > 0 AndAlso listUpdateIPA.Count = 0 Then
            MessageBox.Show(Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            blnUpdate = True
            ' When every item is queued, no prompt is shown. Example: 10 items, 3 disabled and 4
            ' queued prompts with 4 and 3.
            If listUpdateIPA.Count < updateItems.Count Then
                msg = String.Format(Language.GetString(""), listUpdateIPA.Count, updateItems.Count - listUpdateIPA.Count - iCountExistPackageInfo)
                If MessageBox.Show(msg, Language.GetString("PROMPT_TITLE"), MessageBoxButtons.OKCancel, MessageBoxIcon.Information) <> DialogResult.OK Then
                    blnUpdate = False
                End If
            End If
            If blnUpdate Then
                For i As Integer = 0 To listUpdateIPA.Count - 1
                    UpdateSoftRow(listUpdateIPA(i))
                    ' Lets the form repaint between rows. The buttons disabled at the start keep a
                    ' second batch from being triggered meanwhile.
                    System.Windows.Forms.Application.DoEvents()
                Next
                listUpdateIPA.Clear()
            End If
        End If
        UpdateControlStatus(True)
    End Sub

    ''' <summary>
    ''' Marshals to the UI thread through Invoke when called from another thread, so it can be used
    ''' from background work.
    ''' </summary>
    Public Sub UpdateControlStatus(ByVal blnEnable As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateControlStatusHandler(AddressOf UpdateControlStatus), New Object() {blnEnable})
        Else
            btnRefresh.Enabled = blnEnable
            btnUpdateBatch.Enabled = blnEnable
        End If
    End Sub

    Public Sub Start2CheckUpdate()
        ' Any state other than Stopped, including Unstarted, blocks a new check. A finished thread
        ' is replaced.
        If checkThread IsNot Nothing AndAlso checkThread.ThreadState <> System.Threading.ThreadState.Stopped Then
            Return
        End If
        checkThread = New Thread(AddressOf LoadLocalSoftUpdate)
        ' As a background thread, the check does not keep the process alive on exit. Lowest
        ' priority yields CPU to the UI.
        checkThread.IsBackground = True
        checkThread.Priority = ThreadPriority.Lowest
        checkThread.Start()
    End Sub
End Class
End Namespace
