' Sets up and runs the download page: it fills control captions from the language table, builds
' the task grid's columns, spaces the bottom shortcut buttons, reloads the list when this page's
' tree node is chosen, and moves selected grid rows up. Work enters through the form's lifecycle
' overrides (SetInterface, InitControls, BeforeFormClose) and through UI events. The row-move
' handler sets DownloadItemChanged after changing the grid order. BeforeFormClose tears down the
' download thread and the temporary item queue.
Imports System.Threading
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class PageDownload
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' Host application, used here to read the management tree's selected node and to get the
    ''' download helper instance in LayoutButton.
    ''' </summary>
    Private m_App As IApplication

    ''' <summary>
    ''' When True, the tree selection handler skips reloading the list.
    ''' </summary>
    Private isCurrentPage As Boolean
    ''' <summary>
    ''' Set to True after rows are reordered in the grid by the move-up handler.
    ''' </summary>
    Private DownloadItemChanged As Boolean

    ''' <summary>
    ''' Download worker thread; BeforeFormClose aborts it if it is still alive.
    ''' </summary>
    Private m_thrDownload As Thread
    Public Event DownloadUpdate As DownloadUpdateHandler
    ''' <summary>
    ''' Queue of download items; BeforeFormClose clears it and drops the reference.
    ''' </summary>
    Private m_quqDownloadTempTrash As Queue(Of MultiThreadDownloadItem)

    ''' <summary>
    ''' Captions on the custom buttons and the search box go through tbText, while the plain
    ''' buttons, the label and the menu items use Text.
    ''' </summary>
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Try
            Me.lblDownloadeds.Font = New Font("微软雅黑", 15)
        Catch ex As Exception
            Me.lblDownloadeds.Font = New Font("微软雅黑", 15)
        End Try
        Me.txtSearch.tbText = Me.Language.GetString((UI0210.UI001009))
        Me.btnStart.tbText = Me.Language.GetString((UI0210.UI001010))
        Me.btnStop.tbText = Me.Language.GetString((UI0210.UI001011))
        Me.btnOpen.tbText = Me.Language.GetString((UI0210.UI001012))
        Me.btnMoveUp.tbText = Me.Language.GetString((UI0210.UI001026))
        Me.btnMoveDown.tbText = Me.Language.GetString((UI0210.UI001013))
        Me.btnDelete.tbText = Me.Language.GetString((UI0210.UI001027))
        Me.btnOpenSoft.tbText = Me.Language.GetString((UI0210.UI001015))
        Me.btnOpenMusic.Text = Me.Language.GetString((UI0210.UI001019))
        Me.btnOpenRingtone.Text = Me.Language.GetString((UI0210.UI001020))
        Me.btnOpenWallpaper.Text = Me.Language.GetString((UI0210.UI001021))
        Me.btnOpenVideo.Text = Me.Language.GetString((UI0210.UI001018))
        Me.lblDownloadeds.Text = Me.Language.GetString((UI0210.UI001016))
        Me.tsmiOpenExplorer.Text = Me.Language.GetString((UI0210.UI001014))
        Me.tsmiDeleteItem.Text = Me.Language.GetString((UI0210.UI001017))
    End Sub

    ''' <summary>
    ''' Reloads only when all three checks pass: the event node is checked, the tree's selected node
    ''' has this page's Name, and the page is not already current.
    ''' </summary>
    Private Sub tvwManage_SelectedIndexChanged(ByVal sender As Object, ByVal e As tbTreeView_SelectedIndexChanged_EventArgs)
        If Not e.Node.Checked Then Exit Sub
        If Not Me.m_App.tvwManage.SelectedNode.Name = Me.Name Then Exit Sub
        If isCurrentPage Then Exit Sub

        Me.ReloadDownloadList()
    End Sub

    ''' <summary>
    ''' Columns are added in display order: item image, type image, info text, progress, status,
    ''' percent text and size, with widths of 60, 60, 330, 150, 100, 80 and 100.
    ''' </summary>
    Private Sub InitDownloadGrid()
        Dim csDataGridViewMenu As DataGridViewCellStyle
        Dim csOther As DataGridViewCellStyle
        Dim colData As tbDataGridViewTextBoxColumn

        With dgvTask
            csDataGridViewMenu = New DataGridViewCellStyle
            csDataGridViewMenu.BackColor = System.Drawing.Color.White
            csDataGridViewMenu.Font = New System.Drawing.Font("微软雅黑", 9.0!)
            csDataGridViewMenu.ForeColor = tbDataGridView.ModulesColor
            csDataGridViewMenu.SelectionForeColor = System.Drawing.Color.Black
            '
            'Name
            '
            csOther = New DataGridViewCellStyle
            ' The info column keeps two styles: the default one, with the module colour on white,
            ' and tbCellStyleOther, in grey 98,98,98.
            csOther.BackColor = System.Drawing.Color.White
            csOther.Font = New System.Drawing.Font("微软雅黑", 9.0!)
            csOther.ForeColor = System.Drawing.Color.FromArgb(98, 98, 98)
            ' The info header is the localized format string with five spaces substituted into its
            ' placeholder.
            colData = tbDataGridViewHelper.CreateDataGridColumn(DataType.Text, _
                                                                    COLUMN_INFO, String.Format(Me.Language.GetString((UI0210.UI001022)), "     "), _
                                                                    330, True, False, DataGridViewContentAlignment.MiddleLeft, _
                                                                    False, DataGridViewTriState.NotSet, SortOrder.None, Nothing)

            colData.DefaultCellStyle = csDataGridViewMenu
            colData.tbCellStyleOther = csOther

            .ContextMenuStrip = Me.menuDownload
            .SuspendLayout()
            .RowTemplate.Height = 50
            .ScrollBars = System.Windows.Forms.ScrollBars.Both
            ' Existing columns are cleared first, so running this again rebuilds the grid and does
            ' not append duplicate columns.
            .Columns.Clear()

            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Image, _
                                                         COLUMN_IMAGE, Me.Language.GetString((UI0210.UI001023)), _
                                                         60, True, False, DataGridViewContentAlignment.MiddleCenter, _
                                                         False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            '
            'ColDownState
            '
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Image, _
                                                         "TypeColumn", Me.Language.GetString((UI0210.UI001024)), _
                                                         60, True, False, DataGridViewContentAlignment.MiddleCenter, _
                                                         False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))

            .Columns.Add(colData)
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Progress, _
                                                                COLUMN_PROGRESS, Me.Language.GetString((UI0210.UI001025)), _
                                                                150, True, False, DataGridViewContentAlignment.MiddleLeft, _
                                                                False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))

            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Text, _
                                                                COLUMN_STATUS, Me.Language.GetString((UI0210.UI001028)), _
                                                                100, True, False, DataGridViewContentAlignment.MiddleRight, _
                                                                False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Text, _
                                                                COLUMN_PER, Me.Language.GetString((UI0210.UI001029)), _
                                                                80, True, False, DataGridViewContentAlignment.MiddleRight, _
                                                                False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            '
            'size
            '
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Text, _
                                                                   COLUMN_SIZE, "", _
                                                                   100, True, True, DataGridViewContentAlignment.MiddleLeft, _
                                                                   False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            '
            'DataGridView1
            '
            Me.Controls.Add((Me.dgvTask))
            .ResumeLayout()
        End With

        ' Removing the handler before adding it keeps exactly one subscription if this method runs
        ' more than once; RemoveHandler does nothing when the handler is not attached.
        RemoveHandler Me.dgvTask.CellDoubleClick, AddressOf dgvTask_CellDoubleClick
        AddHandler Me.dgvTask.CellDoubleClick, AddressOf dgvTask_CellDoubleClick
    End Sub

    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        MyBase.BeforeFormClose(pblnCancelClose)
        Try
            ' A thread that has already ended, or was never created, is left alone; any exception
            ' from Abort is swallowed so closing continues.
            If Not Me.m_thrDownload Is Nothing Then If Me.m_thrDownload.IsAlive Then Me.m_thrDownload.Abort()
        Catch ex As Exception
        End Try
        Try
            ' If the queue is already Nothing, the resulting exception is caught by the empty
            ' Catch, so close still proceeds.
            If Me.m_quqDownloadTempTrash.Count > 0 Then Me.m_quqDownloadTempTrash.Clear()
            Me.m_quqDownloadTempTrash = Nothing
        Catch
        End Try
    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        LayoutButton()
    End Sub

    ''' <summary>
    ''' Spaces the shortcut buttons evenly to the right of btnOpenMusic, all on its Top.
    ''' </summary>
    Private Sub LayoutButton()
        Dim Interval As Integer
        Dim WidthMax As Integer
        ' The usable width is the panel width minus the music button's Left, capped at 690; for
        ' example, 800 - 20 = 780 is capped to 690, which gives a gap of 690 \ 4 = 172, or 690 \ 5
        ' = 138 when the video button is shown.
        WidthMax = Me.pnlBotton.Width - Me.btnOpenMusic.Left
        If WidthMax > 690 Then WidthMax = 690
        Interval = WidthMax \ 4
        If CoreDownloadHelper.Instance(Me.m_App).ShowVideoLocal Then
            btnOpenVideo.Visible = True
            Interval = WidthMax \ 5
        End If
        ' Each button is placed one gap right of the previous one, in the order soft, wallpaper,
        ' ringtone, video; the video button is positioned even when it stays hidden.
        Me.btnOpenSoft.Location = New Point(Me.btnOpenMusic.Left + Interval, Me.btnOpenMusic.Top)
        Me.btnOpenWallpaper.Location = New Point(Me.btnOpenSoft.Left + Interval, Me.btnOpenMusic.Top)
        Me.btnOpenRingtone.Location = New Point(Me.btnOpenWallpaper.Left + Interval, Me.btnOpenMusic.Top)
        Me.btnOpenVideo.Location = New Point(Me.btnOpenRingtone.Left + Interval, Me.btnOpenMusic.Top)
    End Sub

    ''' <summary>
    ''' Moves every selected row up by one position. Indices are sorted ascending so each row moves
    ''' into a slot the previous moves have already settled.
    ''' </summary>
    Private Sub btnMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        Dim dctRows As Dictionary(Of Integer, DataGridViewRow)
        Dim lstIndexs As List(Of Integer)
        Dim dgvrTarget As DataGridViewRow
        Dim intCur As Integer
        Dim intPre As Integer
        Dim intIndex As Integer
        Dim dgvrMove As DataGridViewRow
        If dgvTask.SelectedRows.Count = 0 Then Exit Sub
        Dim lstMove As New List(Of MultiThreadDownloadItem)
        dctRows = New Dictionary(Of Integer, DataGridViewRow)
        lstIndexs = New List(Of Integer)
        For Each dgvrTarget In Me.dgvTask.SelectedRows
            lstIndexs.Add(dgvrTarget.Index)
            ' Rows are keyed by their index before any move, so later lookups use the original
            ' positions.
            dctRows.Add(dgvrTarget.Index, dgvrTarget)
        Next
        lstIndexs.Sort()
        Me.dgvTask.SuspendLayout()
        For intCur = 0 To lstIndexs.Count - 1
            intIndex = lstIndexs.Item(intCur)
            intPre = intIndex - 1

            dgvrMove = dctRows(intIndex)

            ' A selected row at index 0 wraps to the end of the grid and the loop stops, so any
            ' other selected rows stay where they are; with rows 0 and 3 selected, only row 0
            ' moves.
            If intPre < 0 Then
                ' Count is read before Remove, so Insert at Count - 1 places the row last.
                intPre = Me.dgvTask.Rows.Count - 1
                Me.dgvTask.Rows.Remove(dgvrMove)
                Me.dgvTask.Rows.Insert(intPre, dgvrMove)
                Me.dgvTask.Rows(intPre).Selected = True
                Exit For
            Else
                Me.dgvTask.Rows.Remove(dgvrMove)
                Me.dgvTask.Rows.Insert(intPre, dgvrMove)
                ' After the insert, the row that was displaced down now sits at intIndex, so it is
                ' deselected while the moved row at intPre is selected.
                Me.dgvTask.Rows(intIndex).Selected = False
                Me.dgvTask.Rows(intPre).Selected = True
            End If
        Next

        Me.dgvTask.ResumeLayout()
        ' Marks the order as changed after the grid has been rearranged.
        Me.DownloadItemChanged = True

    End Sub

End Class
End Namespace
