' Sets up the offline-download window. It builds the task grid's columns and subscribes the form
' to the download manager's task and progress events and to the update helper's events. Those
' download-manager and update-helper handlers are removed again in BeforeFormClose, which relies
' on InitControls having already set objDw and mobjUpdateHelper. The rest of the class lays out
' the action buttons and moves the selected task rows up or down one position, wrapping at the
' ends.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmDownload
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Kept in a field so BeforeFormClose unsubscribes from the same instance that InitControls
    ''' subscribed to.
    ''' </summary>
    Private mobjUpdateHelper As CoreUpdateHelper

    ''' <summary>
    ''' Taken from tbPlugins in InitDownloadManager and must be set before BeforeFormClose runs,
    ''' because that method removes handlers from it.
    ''' </summary>
    Private objDw As MultiThreadDownload

    ''' <summary>
    ''' Set to True by both row-move handlers after a reorder.
    ''' </summary>
    Private blnIsFirst As Boolean

#Region "初始化控件"

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        InitDatagrid()
        InitDownloadManager()
        ' Fetched only after the grid and download manager are ready; both of its events are
        ' removed again in BeforeFormClose.
        mobjUpdateHelper = CoreUpdateHelper.Instance()
        AddHandler mobjUpdateHelper.CheckDownloadEventHandler, AddressOf CheckContainResouce
        AddHandler mobjUpdateHelper.CombineSingling, AddressOf m_downloader_DownloadCompleted
        Utility.Localize(Me)
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Utility.SetSearchHint(txtSearch, Language.GetString("search_for_music"))
        btnStart.tbText = Language.GetString("menu_to_pause")
        btnStop.tbText = Language.GetString("menu_to_start")
        btnDelete.tbText = Language.GetString("menu_delete")
        tsmiOpenExplorer.Text = Language.GetString("menu_open_explorer")
        tsmiDeleteItem.Text = Language.GetString("menu_delete")
        Me.Text = Language.GetString("menu_offline_download")
    End Sub

    ''' <summary>
    ''' Builds six columns in a fixed order: a 26-px checkbox, a bold Tahoma 9 text column,
    ''' right-aligned size, speed, and two progress-type columns.
    ''' </summary>
    Private Sub InitDatagrid()

        Dim defaultCellStyle As DataGridViewCellStyle
        Dim columnText As tbDataGridViewTextBoxColumnEx

        With dgvTask
            defaultCellStyle = New DataGridViewCellStyle

            defaultCellStyle.Font = Welmero.CoreFoundation.Common.CreateFont("Tahoma", 9, FontStyle.Bold)
            defaultCellStyle.ForeColor = Common.GetColor("Global.Font.Col")

            columnText = Welmero.Components.tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumnEx), "Text", Language.GetString("text"), 210, True, False)
            columnText.DefaultCellStyle = defaultCellStyle

            .ContextMenuStrip = menuDownload
            .SuspendLayout()
            .RowTemplate.Height = 58
            .ScrollBars = System.Windows.Forms.ScrollBars.Both

            ' Clearing first means a repeated call rebuilds the columns instead of appending
            ' duplicates.
            .Columns.Clear()
            .Columns.Add(Welmero.Components.tbDataGridViewHelper.CreateDataGridColumn(GetType(Boolean), "Check", "", 26, True, False, DataGridViewContentAlignment.MiddleCenter))
            .Columns.Add(columnText)
            .Columns.Add(Welmero.Components.tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "Size", Language.GetString("size"), 80, True, False, DataGridViewContentAlignment.MiddleRight))
            .Columns.Add(Welmero.Components.tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "Speed", Language.GetString("speed"), 200, True, False, DataGridViewContentAlignment.MiddleCenter))
            .Columns.Add(Welmero.Components.tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewProgressEx), "Process", Language.GetString("process"), 160, True, False, DataGridViewContentAlignment.MiddleCenter))
            .Columns.Add(Welmero.Components.tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewProgressEx), "Progressbar", "", 100, True, True, , False))

            Me.Controls.Add(dgvTask)
            .ResumeLayout()
        End With

        ' Removing before adding keeps exactly one subscription even if InitDatagrid runs more
        ' than once.
        RemoveHandler dgvTask.CellButtonClick, AddressOf dgvTask_CellButtonClick
        AddHandler dgvTask.CellButtonClick, AddressOf dgvTask_CellButtonClick
        RemoveHandler dgvTask.ShowToolTip, AddressOf dvgTask_CellMouseEnter
        AddHandler dgvTask.ShowToolTip, AddressOf dvgTask_CellMouseEnter

        Utility.AddForm2Panel(dgvTask, pnlMain)

    End Sub

    ''' <summary>
    ''' Each event hooked here has a matching RemoveHandler in BeforeFormClose. A new subscription
    ''' needs the same removal, or the manager keeps a reference to the closed form and keeps
    ''' calling it.
    ''' </summary>
    Private Sub InitDownloadManager()

        objDw = tbPlugins.DownloadManager

        AddHandler objDw.TaskAdd, AddressOf m_downloader_DownloadAddOneted
        AddHandler objDw.TaskUpdate, AddressOf m_downloader_DownloadChanged
        AddHandler objDw.TaskDelete, AddressOf m_downloader_DownloadRemoved
        AddHandler objDw.DownloadItemCallBack, AddressOf m_downloader_DownloadProgress
        AddHandler objDw.DownloadItemCompleted, AddressOf OnDownloadCompleted
        AddHandler objDw.IconDownloadedEvent, AddressOf RefreshTaskIcon
        AddHandler objDw.TaskHasDownloadSucceed, AddressOf OnTaskHasDownloadSucceed

    End Sub

#End Region

#Region "BeforeClose"

    ''' <summary>
    ''' Base close logic runs first with the cancel flag, and the handlers are then removed whatever
    ''' value pblnCancelClose ends up with.
    ''' </summary>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)

        MyBase.BeforeFormClose(pblnCancelClose)

        RemoveHandler objDw.TaskAdd, AddressOf m_downloader_DownloadAddOneted
        RemoveHandler objDw.TaskUpdate, AddressOf m_downloader_DownloadChanged
        RemoveHandler objDw.TaskDelete, AddressOf m_downloader_DownloadRemoved

        RemoveHandler objDw.DownloadItemCallBack, AddressOf m_downloader_DownloadProgress
        RemoveHandler objDw.DownloadItemCompleted, AddressOf OnDownloadCompleted
        RemoveHandler objDw.IconDownloadedEvent, AddressOf RefreshTaskIcon
        RemoveHandler objDw.TaskHasDownloadSucceed, AddressOf OnTaskHasDownloadSucceed

        RemoveHandler mobjUpdateHelper.CheckDownloadEventHandler, AddressOf CheckContainResouce
        RemoveHandler mobjUpdateHelper.CombineSingling, AddressOf m_downloader_DownloadCompleted
    End Sub

#End Region


#Region "对话窗列表项顺序移动"

    ''' <summary>
    ''' Places the three buttons left to right from x=10 with 10-px gaps. For example, btnStart 80
    ''' px wide ends at 90, so btnStop starts at 100.
    ''' </summary>
    Private Sub btnStart_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStart.SizeChanged, btnStop.SizeChanged
        btnStart.Location = New Point(10, btnStart.Top)
        btnStop.Location = New Point(btnStart.Right + 10, btnStop.Top)
        btnDelete.Location = New Point(btnStop.Right + 10, btnDelete.Top)
    End Sub

    Private Sub btnMoveUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        Dim targetRowNames As List(Of Integer)
        Dim targetRowsTags As Dictionary(Of Integer, DataGridViewRow)

#Region "从下往上"
        If dgvTask.SelectedRows.Count = 0 Then
            Return
        End If

        targetRowsTags = New Dictionary(Of Integer, DataGridViewRow)
        targetRowNames = New List(Of Integer)
        ' Rows are recorded by their current index because indices shift as rows are removed and
        ' reinserted; the dictionary returns the original row object for each starting index.
        For Each dgvr As DataGridViewRow In dgvTask.SelectedRows
            targetRowNames.Add(dgvr.Index)
            targetRowsTags.Add(dgvr.Index, dgvr)
        Next

        ' Ascending order moves the topmost row first. For example, with rows 2 and 3 selected,
        ' row 2 goes to 1, then row 3 goes to 2 and pushes the old row 1 down to 3, so the
        ' selection ends at 1 and 2.
        targetRowNames.Sort()
        dgvTask.SuspendLayout()
        For i As Integer = 0 To targetRowNames.Count - 1
            Dim targetRowTag As Integer
            Dim targetRowName As Integer
            targetRowName = targetRowNames.Item(i)
            targetRowTag = targetRowName - 1
            Dim targetDataGridViewRow As DataGridViewRow = targetRowsTags.Item(targetRowName)

            ' A selected row 0 always comes first after sorting. It wraps to the bottom, because
            ' Rows.Count - 1 is read before the removal and so appends it. The loop then stops,
            ' leaving the other selected rows where they are.
            If targetRowTag < 0 Then
                targetRowTag = dgvTask.Rows.Count - 1
                dgvTask.Rows.Remove(targetDataGridViewRow)
                dgvTask.Rows.Insert(targetRowTag, targetDataGridViewRow)
                dgvTask.Rows.Item(targetRowTag).Selected = True
                Exit For
            End If

            dgvTask.Rows.Remove(targetDataGridViewRow)

            dgvTask.Rows.Insert(targetRowTag, targetDataGridViewRow)

            ' After the insert, the index the row left now holds the neighbour that was pushed
            ' down, so that one is deselected and the moved row selected.
            dgvTask.Rows.Item(targetRowName).Selected = False
            dgvTask.Rows.Item(targetRowTag).Selected = True
        Next
        dgvTask.ResumeLayout()

        blnIsFirst = True

#End Region
    End Sub

#End Region

#Region "上下移动"

    ''' <summary>
    ''' Mirrors btnMoveUp_Click but walks from the highest selected index down, so each row moves
    ''' one step lower before the next one above it shifts.
    ''' </summary>
    Private Sub btnMoveDown_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim targetRowNames As List(Of Integer)
        Dim targetRowsTags As Dictionary(Of Integer, DataGridViewRow)

        If dgvTask.SelectedRows.Count = 0 Then
            Return
        End If

        targetRowsTags = New Dictionary(Of Integer, DataGridViewRow)
        targetRowNames = New List(Of Integer)
        For Each dgvr As DataGridViewRow In dgvTask.SelectedRows
            targetRowNames.Add(dgvr.Index)
            targetRowsTags.Add(dgvr.Index, dgvr)
        Next

        targetRowNames.Sort()
        dgvTask.SuspendLayout()
        For i As Integer = targetRowNames.Count - 1 To 0 Step -1
            Dim targetRowTag As Integer
            Dim targetRowName As Integer
            targetRowName = targetRowNames.Item(i)
            targetRowTag = targetRowName + 1
            Dim targetDataGridViewRow As DataGridViewRow = targetRowsTags.Item(targetRowName)

            ' A selected last row is handled first. It wraps to index 0 and the loop exits without
            ' moving the other selected rows.
            If targetRowTag > dgvTask.Rows.Count - 1 Then
                targetRowTag = 0
                dgvTask.Rows.Remove(targetDataGridViewRow)
                dgvTask.Rows.Insert(targetRowTag, targetDataGridViewRow)
                dgvTask.Rows.Item(targetRowTag).Selected = True
                Exit For
            End If

            dgvTask.Rows.Remove(targetDataGridViewRow)

            dgvTask.Rows.Insert(targetRowTag, targetDataGridViewRow)

            dgvTask.Rows.Item(targetRowName).Selected = False
            dgvTask.Rows.Item(targetRowTag).Selected = True
        Next
        dgvTask.ResumeLayout()

        blnIsFirst = True
    End Sub

#End Region

End Class
End Namespace
