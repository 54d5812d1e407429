' Hosts the media detail grid of the device form and reacts to device connect and disconnect.
' SetDataGridViewProperty builds the grid, its columns and event wiring, then places it in
' ctrlParent. Clicks flow to PlayMedia or the overridable OnRowClick hook. CheckInit either shows
' a loading panel and starts bgwReload or calls Reload directly. OnDisconnect tears down state
' tied to the device: sync event handlers, the bgwCheckFilesExist worker and the mIPod reference.
Imports System.ComponentModel
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmMediaBase
    Inherits frmDeviceBase

#Region "Fields"

#End Region

#Region "Override Events"

    ''' <summary>
    ''' Runs the base disconnect logic first, then releases everything the form holds for this
    ''' device.
    ''' </summary>
    Public Overrides Sub OnDisconnect(ByVal device As Welmero.Device.iPhoneDevice)
        MyBase.OnDisconnect(device)
        UpdateButtonStatus(True)

        ' Uses the identifier of the device being disconnected, not of any device still attached.
        Welmero.CoreFoundation.MediaHelper.ExitProcess(device.Identifier)

        StopPlay()

        ' Handlers are removed while mIPod is still set, so the form stops receiving sync events
        ' from the old object before the reference is dropped.
        If Not mIPod Is Nothing Then
            RemoveHandler mIPod.SyncBegin, AddressOf SyncBegin
            RemoveHandler mIPod.SyncEnd, AddressOf SyncEnd
            RemoveHandler mIPod.SyncProcess, AddressOf SyncProcess
        End If

        ' CancelAsync only requests cancellation; DoEvents gives the UI thread one pass over
        ' pending messages before mIPod is cleared below.
        If bgwCheckFilesExist.IsBusy Then
            bgwCheckFilesExist.CancelAsync()
            Application.DoEvents()
        End If

        mIPod = Nothing
    End Sub

    ''' <summary>
    ''' If bgwReload is idle, the loading panel is docked to fill ctrlParent, brought to the front
    ''' and the worker is started. If it is already running, Reload(False) is called synchronously
    ''' instead of starting a second run, which RunWorkerAsync would reject.
    ''' </summary>
    Protected Overrides Sub CheckInit()
        MyBase.CheckInit()

        If Not bgwReload.IsBusy Then

            ctrlParent.Controls.Add(pnlLoading)
            pnlLoading.Dock = DockStyle.Fill
            pnlLoading.Visible = True
            pnlLoading.BringToFront()
            bgwReload.RunWorkerAsync()

        Else

            Reload(False)

        End If

    End Sub

    ''' <summary>
    ''' Empty hook; derived forms override it to react to sync state.
    ''' </summary>
    Protected Overridable Sub SetInSync(ByVal blnSync As Boolean)

    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Creates a new grid on each call, so any earlier dgvDetail reference is replaced. Layout is
    ''' suspended while the columns are added and the handlers wired.
    ''' </summary>
    Private Sub SetDataGridViewProperty()
        dgvDetail = New tbDataGridViewEx
        With dgvDetail
            .SuspendLayout()
            .Dock = DockStyle.Fill
            .ReadOnly = True
            .ContextMenuStrip = cmsOperate
            .AllowDrop = True
            ' Fixed 32-pixel rows for all entries.
            .RowTemplate.Height = 32
            .BackColor = Color.FromArgb(233, 237, 243)

            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(Boolean), "CheckSelect", "", 26, True, False, DataGridViewContentAlignment.MiddleCenter, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "Name", Language.GetString("name"), 154, True, False, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(Boolean), "InPod", "", 20, True, False, DataGridViewContentAlignment.MiddleCenter, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(Boolean), "InPC", "", 20, False, False, DataGridViewContentAlignment.MiddleCenter, True, DataGridViewTriState.False, SortOrder.None, Nothing))

            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "Size", Language.GetString("size"), 65, True, False, DataGridViewContentAlignment.MiddleRight, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "Time", Language.GetString("time"), 110, True, False, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))

            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "Location", Language.GetString("location"), 115, True, False, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "FileObject", Language.GetString("filepath"), 74, True, False, DataGridViewContentAlignment.MiddleRight, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "Icon", Language.GetString("lyric"), 70, True, False, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))

            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(Object), "Column10", Language.GetString("column10"), 44, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(Integer), "Column11", Language.GetString("column11"), 40, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "Column12", Language.GetString("column12"), 50, True, False, DataGridViewContentAlignment.MiddleRight, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "Column13", Language.GetString("column13"), 100, True, False, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "Column14", Language.GetString("column14"), 80, True, False, DataGridViewContentAlignment.MiddleRight, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            ' Column15 gets an empty header; its localized text is shown as a tip through
            ' tbTextTip instead.
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "Column15", "", 100, True, True, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            CType(.Columns("Column15"), tbDataGridViewColumn).tbTextTip = Language.GetString("column15")

            ' Each handler is detached before it is attached, so it is bound at most once to this
            ' grid. Note that a double-click is routed to OnCellSingleClick.
            RemoveHandler dgvDetail.CellDoubleClick, AddressOf OnCellSingleClick
            AddHandler dgvDetail.CellDoubleClick, AddressOf OnCellSingleClick

            RemoveHandler dgvDetail.CellClick, AddressOf dgvDetail_CellClick
            AddHandler dgvDetail.CellClick, AddressOf dgvDetail_CellClick

            RemoveHandler dgvDetail.DragEnter, AddressOf dgvDetail_DragEnter
            AddHandler dgvDetail.DragEnter, AddressOf dgvDetail_DragEnter

            ' The DragDrop event is routed to OnDragEnter; dgvDetail_DragEnter only decides
            ' whether a drop is allowed.
            RemoveHandler dgvDetail.DragDrop, AddressOf OnDragEnter
            AddHandler dgvDetail.DragDrop, AddressOf OnDragEnter

            RemoveHandler dgvDetail.CellButtonClick, AddressOf dgvMusic_CellButtonClick
            AddHandler dgvDetail.CellButtonClick, AddressOf dgvMusic_CellButtonClick

            RemoveHandler dgvDetail.ShowToolTip, AddressOf OnCellMouseEnter
            AddHandler dgvDetail.ShowToolTip, AddressOf OnCellMouseEnter

            .ResumeLayout()
        End With

        ' The grid goes into column 0, row 1 of ctrlParent's layout.
        ctrlParent.Controls.Add(dgvDetail, 0, 1)
    End Sub


    ''' <summary>
    ''' A double-click on any data row, including on its header cell, plays media; a click on the
    ''' column header row (-1) does nothing.
    ''' </summary>
    Private Sub OnCellSingleClick(ByVal c As Object, ByVal e As DataGridViewCellEventArgs)
        If e.RowIndex >= 0 Then
            PlayMedia()
        End If
    End Sub


    ''' <summary>
    ''' Empty hook called with the clicked row; derived forms override it.
    ''' </summary>
    Protected Overridable Sub OnRowClick(ByVal cell As DataGridViewRow)

    End Sub


    Private Sub dgvDetail_CellClick(ByVal c As Object, ByVal e As DataGridViewCellEventArgs)
        ' Header row or row-header column (index -1) clicks are ignored.
        If (e.RowIndex = -1) OrElse (e.ColumnIndex = -1) Then Return

        Dim dr As DataGridViewRow = dgvDetail.Rows(e.RowIndex)
        Dim d As DataGridViewCell = dr.Cells(e.ColumnIndex)

        ' Only text-box cells forward the row, so clicks on check-box cells such as CheckSelect or
        ' InPod don't reach OnRowClick.
        If TypeOf (d) Is tbDataGridViewTextBoxCell Then
            OnRowClick(dr)
        Else : Return
        End If
    End Sub


    Private Sub dgvDetail_DragEnter(ByVal c As Object, ByVal e As DragEventArgs)
        ' Only file-drop data is accepted; any other data leaves Effect unchanged.
        If e.Data.GetDataPresent(DataFormats.FileDrop, False) Then
            e.Effect = DragDropEffects.All
        End If
    End Sub

#End Region

End Class
End Namespace
