' Sets up a media conversion window whose task list is filled in the background and whose buttons
' follow the grid selection and the device connection. InitControls takes the shared MediaMaster
' and MusicDB instances, subscribes to the converter's begin, end and progress events, builds the
' grid columns and then starts a loader thread. That thread reads saved conversion records and
' adds one grid row per task the converter accepts. The order matters: both fields and the grid
' columns must be ready before StartLoadThread runs, because LoadConvertTasks uses all of them.
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.CoreFoundation
Imports System.Threading

Namespace quameVik
Partial Public Class frmVideoConvert
    Inherits frmDeviceBase

    ''' <summary>
    ''' Shared converter taken from MediaMaster.MediaIns; its ConvertBegin, ConvertEnd and
    ''' ConvertProgress events are routed to this form's handlers.
    ''' </summary>
    Private mConvertMaster As MediaMaster
    Private mConvertDB As MusicDB
    ''' <summary>
    ''' Background loader thread; StartLoadThread replaces it on each call, aborting the previous
    ''' one first if it has not stopped.
    ''' </summary>
    Private mLoadTasksThread As Thread

    ' Methods
    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        ' Both fields are set here, before StartLoadThread further down, because the loader thread
        ' reads them as soon as it starts.
        Me.mConvertMaster = MediaMaster.MediaIns
        Me.mConvertDB = MusicDB.Instance
        ' Each handler is removed before it is added, so calling InitControls again leaves exactly
        ' one subscription instead of stacking duplicates.
        RemoveHandler Me.mConvertMaster.ConvertBegin, New EventHandler(Of ConvertProgressArgs)(AddressOf Me.ConvertBegin)
        RemoveHandler Me.mConvertMaster.ConvertEnd, New EventHandler(Of ConvertProgressArgs)(AddressOf Me.ConvertEnd)
        RemoveHandler Me.mConvertMaster.ConvertProgress, New EventHandler(Of ConvertProgressArgs)(AddressOf Me.ConvertProgress)
        AddHandler Me.mConvertMaster.ConvertBegin, New EventHandler(Of ConvertProgressArgs)(AddressOf Me.ConvertBegin)
        AddHandler Me.mConvertMaster.ConvertEnd, New EventHandler(Of ConvertProgressArgs)(AddressOf Me.ConvertEnd)
        AddHandler Me.mConvertMaster.ConvertProgress, New EventHandler(Of ConvertProgressArgs)(AddressOf Me.ConvertProgress)
        ' Without a connected device, adding to the device stays disabled until OnConnect enables
        ' it.
        If Me.mDevice Is Nothing Then
            Me.SetControlEnabled(Me.btnAddToDevice, False)
        End If
        ' The description box is shown only when Language.isCn is true.
        If Not (Language.isCn) Then
            Me.txtDescription.Visible = False
        End If
        Me.btn_minimize.Visible = False
        Me.btn_normal.Visible = False
        Me.tbGuiBackground = My.Resources.frm_bg_sub
        Me.tbSplit = 256
        ' The columns are created before the loader starts, so the rows it adds have columns to
        ' fill.
        Me.InitDataGridView()
        Me.StartLoadThread()
        ' Start, stop and delete begin disabled; mdgvApps_SelectionChanged enables them once rows
        ' are selected.
        Me.btnStart.Enabled = False
        Me.SetControlEnabled(Me.btnStop, False)
        Me.btnDelete.Enabled = False
        Me.CanResize = False
    End Sub

    ''' <summary>
    ''' Applies the localized texts and tooltips to the buttons, the window title and the context
    ''' menu items after the base class has set up its own interface.
    ''' </summary>
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.btnSelectVideo.Text = Me.Language.GetString("frmMediaForm.btnSelectVideo.Text")
        Me.setTooltip(Me.btnStart, Me.Language.GetString("common.convert.btnstart.tooltip"))
        Me.setTooltip(Me.btnStop, Me.Language.GetString("common.convert.btnstop.tooltip"))
        Me.setTooltip(Me.btnDelete, Me.Language.GetString("common.delete"))
        Me.btnImportVideo.Text = Me.Language.GetString("common.select_video")
        Me.btnOpenLocal.Text = Me.Language.GetString("frmMediaForm.btnOpenLocal.Text|Comm.OpenLocalFile")
        Me.setTooltip(Me.btnAddToDevice, Me.Language.GetString("common.add_to_device"))
        Dim frm As Form = Me
        frm.Text = Me.Language.GetString("common.MediaConverter")
        Me.txtDescription.Text = ""
        Me.tsmiStart.Text = Me.Language.GetString("common.convert.btnstart.tooltip")
        Me.tsbtnCopy.Text = Me.Language.GetString("common.copy")
        Me.tsbtnDeleteSelected.Text = Me.Language.GetString("common.delete")
        Me.tsbtnSelectAll.Text = Me.Language.GetString("common.selectall")
    End Sub

    ''' <summary>
    ''' Builds the task grid: a bold title column, progress, size, name and status columns, and a
    ''' hidden tooltip column. It then wires the cell-button and selection handlers and places the
    ''' grid in pnlMain.
    ''' </summary>
    Private Sub InitDataGridView()
        Dim s As DataGridViewCellStyle
        Dim dataGridViewColumn As tbDataGridViewTextBoxColumnEx
        Dim rows As DataGridView = Nothing
        rows = Me.dgvTask
        s = New DataGridViewCellStyle()
        ' The bold 9-point style with an empty font family name is applied only to the title
        ' column.
        s.Font = New Font("", 9.0F, FontStyle.Bold)
        s.ForeColor = Color.Black
        ' The title column is created apart from the others so it can receive the bold style
        ' before it is added as the second column.
        dataGridViewColumn = tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumnEx), "Name", Me.Language.GetString("frmMediaForm.tbLocalVideoExDataGridView.HeaderText.Media_title|Frame.TracksManager.Tracks.DataGridView.Header.Track_Title"), 170, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.[False], SortOrder.None, Nothing)
        dataGridViewColumn.DefaultCellStyle = s
        Me.dgvTask.ContextMenuStrip = Me.cms
        With rows
            .SuspendLayout()
            .RowTemplate.Height = 50
            .ScrollBars = ScrollBars.Both
            ' The columns are cleared first, so calling this again rebuilds the grid instead of
            ' appending to it.
            .Columns.Clear()
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewProgressCellEx), "Progress", "", 26, True, False, DataGridViewContentAlignment.MiddleCenter, True, DataGridViewTriState.[False], SortOrder.None, Nothing))
            .Columns.Add(dataGridViewColumn)
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "Size", Me.Language.GetString("frmDataTransfer.FileSize"), 80, True, False, DataGridViewContentAlignment.MiddleRight, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "Name", Me.Language.GetString("common.file.name"), 80, True, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.[False], SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "DisplayName", Me.Language.GetString("common.display.name"), 80, True, False, DataGridViewContentAlignment.MiddleRight, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewProgressCellEx), "Size", Me.Language.GetString("frmDataTransfer.FileSize"), 160, True, False, DataGridViewContentAlignment.MiddleCenter, True, DataGridViewTriState.[False], SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewProgressCellEx), "Progress", "", 55, True, False, DataGridViewContentAlignment.MiddleCenter, True, DataGridViewTriState.[False], SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "Status", "", 100, False, False, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "Tooltip", "", 100, True, True, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.[False], SortOrder.None, Nothing))
            .ResumeLayout()
        End With
        rows = Nothing
        ' Remove-then-add keeps a single subscription for each grid event if the grid is
        ' initialised more than once.
        RemoveHandler Me.dgvTask.CellButtonClick, New EventHandler(Of CellButtonEventArgs)(AddressOf Me.OnTaskCellButtonClick)
        AddHandler Me.dgvTask.CellButtonClick, New EventHandler(Of CellButtonEventArgs)(AddressOf Me.OnTaskCellButtonClick)
        RemoveHandler Me.dgvTask.SelectionChanged, New EventHandler(AddressOf Me.mdgvApps_SelectionChanged)
        AddHandler Me.dgvTask.SelectionChanged, New EventHandler(AddressOf Me.mdgvApps_SelectionChanged)
        Utility.AddForm2Panel(Me.dgvTask, Me.pnlMain)
    End Sub

    ''' <summary>
    ''' Sets the action buttons from the selected rows by reading each row's Progress cell. A row
    ''' whose cell text equals the localized "common.log.view.statu" string enables Start. A row
    ''' whose tbSpeed equals the localized completed string enables Stop. Other rows enable Start or
    ''' Stop as the later branches decide. With mixed rows both flags can end up true; for example,
    ''' one row matching the status text and one completed row enable both Start and Stop.
    ''' </summary>
    Public Sub mdgvApps_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Me.dgvTask.SelectedRows.Count > 0 Then
            Me.btnDelete.Enabled = True
            Dim isStop As Boolean = False
            Dim isStart As Boolean = False

            For Each row As tbDataGridViewRow In Me.dgvTask.SelectedRows
                Dim pro As tbDataGridViewProgressCellEx = row.Cells("Progress")
                If pro.Text = Me.Language.GetString("common.log.view.statu") Then
                    isStart = True
                ElseIf pro.tbSpeed = Me.Language.GetString("device.Select.Completed") Then
                    isStop = True
                ElseIf pro.tbSpeed = Me.Language.GetString("") Then
                    isStart = True
                Else
                    isStop = True
                End If
            Next

            ' SetControlEnabled is called only when the button's current state differs from the
            ' computed one.
            If Not Me.btnStart.Enabled = isStart Then
                Me.SetControlEnabled(Me.btnStart, isStart)
            End If

            If Not Me.btnStop.Enabled = isStop Then
                Me.SetControlEnabled(Me.btnStop, isStop)
            End If

            ' Add-to-device needs both a selection and a connected device.
            If Me.mDevice IsNot Nothing Then
                Me.SetControlEnabled(Me.btnAddToDevice, True)
            Else
                Me.btnAddToDevice.Enabled = False
            End If
        Else
            ' With nothing selected, all four action buttons are disabled.
            Me.SetControlEnabled(Me.btnDelete, False)
            Me.btnStart.Enabled = False
            Me.SetControlEnabled(Me.btnStop, False)
            Me.btnAddToDevice.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Any exception from checking or aborting the old thread is swallowed, so a new loader is
    ''' always created. IsBackground keeps this thread from holding the process open when it exits.
    ''' </summary>
    Private Sub StartLoadThread()
        Try
            If Not (Me.mLoadTasksThread Is Nothing) Then
                If Me.mLoadTasksThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                    Me.mLoadTasksThread.Abort()
                End If
            End If
        Catch ex As Exception
        End Try
        Me.mLoadTasksThread = New Thread(AddressOf Me.LoadConvertTasks)
        Me.mLoadTasksThread.IsBackground = True
        Me.mLoadTasksThread.Start()
    End Sub

    ''' <summary>
    ''' Runs on the loader thread. It returns quietly when the database gives back Nothing or an
    ''' empty dictionary. For each saved entry it builds a row from the MediaConvertInfo. It then
    ''' asks the converter for a task under the same key with a waiting status. If NewTask returns
    ''' Nothing, that row is not added.
    ''' </summary>
    Private Sub LoadConvertTasks()
        Dim dict As Dictionary(Of String, MediaConvertInfo) = Nothing
        dict = New Dictionary(Of String, MediaConvertInfo)
        dict = Me.mConvertDB.Get_MediaConvert
        If dict Is Nothing OrElse dict.Count <= 0 Then
            Return
        End If
        For Each taskKey As String In dict.Keys
            Dim info As MediaConvertInfo = dict.Item(taskKey)
            Dim taskRow As tbDataGridViewRow = Me.CreateTaskRow(info)
            Dim task As MediaMasterTask = Me.mConvertMaster.NewTask(taskKey, "common.convert.waiting|MediaMaster.waiting")
            If Not (task Is Nothing) Then
                ' GetInfo is called on the task before the row and task are handed to
                ' AddTask2DataGridView.
                task.GetInfo()
                Me.AddTask2DataGridView(taskRow, task)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Connecting enables add-to-device whatever the current grid selection is.
    ''' </summary>
    Public Overrides Sub OnConnect(ByVal device As iPhoneDevice)
        MyBase.OnConnect(device)
        Me.SetControlEnabled(Me.btnAddToDevice, True)
    End Sub

    ''' <summary>
    ''' Disconnecting always disables add-to-device, matching the state InitControls sets when no
    ''' device is present.
    ''' </summary>
    Public Overrides Sub OnDisconnect(ByVal device As iPhoneDevice)
        MyBase.OnDisconnect(device)
        Me.SetControlEnabled(Me.btnAddToDevice, False)
    End Sub

End Class
End Namespace
