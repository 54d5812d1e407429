' Sets up the local software update form and wires it to the application's shared download
' manager. InitControls first asks m_Application for an IPluginDownloadManager service and
' attaches a handler to each of its task events (add, combine, start, progress, completion,
' success, delete). It then builds the software grid, places it in pnlContainer, and calls
' CalculateList. SetInterface applies localized button captions and right-aligns the batch update
' button. BeforeFormClose stops any of the three worker threads that are still running.
Imports Welmero.Framework
Imports Welmero.Components
Imports Welmero.Work.Software
Imports System.Threading
Imports Welmero.Work
Imports Welmero.Work.Network
Imports Welmero.Work.AppSettings
Imports Welmero.Work.Projects
Imports Welmero.Work.Cache
Imports System.ComponentModel
Imports System.Text
Imports Welmero.Work.Plugs
Imports Welmero.Composition
Imports Welmero.CoreFoundation


Namespace Welmero.AppUnion
Partial Public Class LocalSoftUpdateForm
    Inherits tbBaseGuiForm
    Implements IPluginCheckLocalSoftUpdate

    ''' <summary>
    ''' Declared Friend, so only code in the same assembly can subscribe to this event.
    ''' </summary>
    Friend Event SoftListChanged As SoftListChangedEventHandler


#Region "methods"
    ''' <summary>
    ''' Configures the grid, adds its columns, and hooks its click handler. The name column gets two
    ''' styles: a light gray default and a white one with gray text, assigned through
    ''' tbCellStyleOther.
    ''' </summary>
    Private Sub SetListViewStyle(ByVal grid As DataGridView, ByVal gridName As String)
        Dim other As DataGridViewCellStyle
        Dim Downloaded0Style As DataGridViewCellStyle
        Dim dataGridViewTextBoxColumn As tbDataGridViewTextBoxColumn
        With grid
            other = New DataGridViewCellStyle
            ' Each channel is 242, which gives a light gray; the Byte-then-Integer casts leave the
            ' value unchanged.
            other.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
            ' The font family name comes from the language resources, so it can differ between
            ' languages.
            other.Font = New Font(Me.Language.GetString(200861), 9)
            other.ForeColor = System.Drawing.Color.Black
            other.SelectionForeColor = System.Drawing.Color.Black

            Downloaded0Style = New System.Windows.Forms.DataGridViewCellStyle()
            Downloaded0Style.BackColor = System.Drawing.Color.White
            Downloaded0Style.Font = New Font(Me.Language.GetString(200937), 9)
            Downloaded0Style.ForeColor = Color.FromArgb(98, 98, 98)

            ' The name column is built before the other columns so both of its styles can be set
            ' before it is added.
            dataGridViewTextBoxColumn = CType(tbDataGridViewHelper.CreateDataGridColumn(DataType.TEXT, "name", Me.Language.GetString(200883) & "/" & Me.Language.GetString(200883), 110, True, False, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft, True, System.Windows.Forms.DataGridViewTriState.NotSet, System.Windows.Forms.SortOrder.None, Nothing), tbDataGridViewTextBoxColumn)
            dataGridViewTextBoxColumn.DefaultCellStyle = other
            dataGridViewTextBoxColumn.tbCellStyleOther = Downloaded0Style

            ' Layout is suspended while the grid properties and columns change, and resumed at the
            ' end of the With block.
            .SuspendLayout()
            .Name = gridName
            .ScrollBars = System.Windows.Forms.ScrollBars.Vertical
            .RowTemplate.Height = 50
            .ReadOnly = True

            ' Columns are added in display order: icon, the styled name column, identifier,
            ' version, the operation button, progress, and isSel.
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Image, "icon", "", 58, True, False, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, False, System.Windows.Forms.DataGridViewTriState.False, System.Windows.Forms.SortOrder.None, Nothing))
            .Columns.Add(dataGridViewTextBoxColumn)
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.TEXT, "identifier", Me.Language.GetString(201037), 180, True, False, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft, True, System.Windows.Forms.DataGridViewTriState.NotSet, System.Windows.Forms.SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.TEXT, "version", Me.Language.GetString("LocalSoftUpdate.Column4"), 130, True, False, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft, True, System.Windows.Forms.DataGridViewTriState.NotSet, System.Windows.Forms.SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.BUTTON, "operation", Me.Language.GetString("LocalSoftUpdate.Column5"), 90, True, False, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, True, System.Windows.Forms.DataGridViewTriState.NotSet, System.Windows.Forms.SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.PROGRESS, "progress", Me.Language.GetString(200969), 150, True, False, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, False, System.Windows.Forms.DataGridViewTriState.NotSet, System.Windows.Forms.SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.TEXT, "isSel", "", 100, True, True, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft, True, System.Windows.Forms.DataGridViewTriState.NotSet, System.Windows.Forms.SortOrder.None, Nothing))

            ' Removing the handler before adding it keeps exactly one subscription if this method
            ' runs again on the same grid. Removing a handler that is not attached does nothing.
            RemoveHandler grid.CellClick, AddressOf Me.DgvMain_CellMouseDown
            AddHandler grid.CellClick, AddressOf Me.DgvMain_CellMouseDown
            ' The grid only appears on the form once it is placed in pnlContainer here.
            Me.pnlContainer.Controls.Add(grid)
            .ResumeLayout()
        End With
    End Sub

#End Region

#Region "InitControls"
    ''' <summary>
    ''' 初始化controls
    ''' </summary>
    ''' <remarks></remarks>
    ''' 
    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        ' The lines below use the returned manager directly, so m_Application must be able to
        ' supply an IPluginDownloadManager at this point.
        m_DownloadManager = CType(CType(m_Application, IServiceProvider).GetService(GetType(IPluginDownloadManager)), IPluginDownloadManager)
        ' Each event below is first unsubscribed and then subscribed, so repeated initialization
        ' leaves one handler per event rather than stacking duplicates.
        RemoveHandler m_DownloadManager.TaskAdd, AddressOf DownLoadFileOnWaiting
        AddHandler m_DownloadManager.TaskAdd, AddressOf DownLoadFileOnWaiting
        RemoveHandler m_DownloadManager.TaskCombine, AddressOf DowloadIpaFileOnWaiting
        AddHandler m_DownloadManager.TaskCombine, AddressOf DowloadIpaFileOnWaiting
        RemoveHandler m_DownloadManager.TaskStart, AddressOf OnPackageDownloadBegin
        AddHandler m_DownloadManager.TaskStart, AddressOf OnPackageDownloadBegin
        RemoveHandler m_DownloadManager.DownloadItemCallBack, AddressOf OnAppDownLoadProgressChangedEventHandler
        AddHandler m_DownloadManager.DownloadItemCallBack, AddressOf OnAppDownLoadProgressChangedEventHandler
        RemoveHandler m_DownloadManager.DownloadItemCompleted, AddressOf OnAppDownLoadCompletedEventHandler
        AddHandler m_DownloadManager.DownloadItemCompleted, AddressOf OnAppDownLoadCompletedEventHandler
        RemoveHandler m_DownloadManager.TaskHasDownloadSucceed, AddressOf OnIpaDownLoadSuccessEventHandler
        AddHandler m_DownloadManager.TaskHasDownloadSucceed, AddressOf OnIpaDownLoadSuccessEventHandler
        RemoveHandler m_DownloadManager.TaskDelete, AddressOf AppDownLoadDeletedEventHandler
        AddHandler m_DownloadManager.TaskDelete, AddressOf AppDownLoadDeletedEventHandler

        ' The grid is styled and its columns exist before CalculateList fills the list.
        SetListViewStyle(Me.dgvSoftList, "dgvSoftList")
        CalculateList(False)
    End Sub
#End Region

    ''' <summary>
    ''' pblnCancelClose is never set here, so the form always continues closing.
    ''' </summary>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        Try
            ' Each thread is checked and aborted in its own Try block, so an exception on one does
            ' not skip the others. Threads that have already stopped are left alone.
            If UpdateSoftListViewThread IsNot Nothing AndAlso UpdateSoftListViewThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                UpdateSoftListViewThread.Abort()
            End If
        Catch ex As Exception
        End Try

        Try
            If checkThread IsNot Nothing AndAlso checkThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                checkThread.Abort()
            End If
        Catch ex As Exception
        End Try

        Try
            If m_updateIconUrlThread IsNot Nothing AndAlso m_updateIconUrlThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                m_updateIconUrlThread.Abort()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        Me.btnRefresh.Text = Me.Language.GetString("LocalSoftUpdate.Refresh")
        Me.btnBack.Text = Me.Language.GetString("LocalSoftUpdate.Back")
        Me.btnUpdateBatch.Text = Me.Language.GetString("LocalSoftUpdate.UpdateBatch")
        ' The button's x position is the form width minus the button width minus 10; for example,
        ' a width of 800 and a button of 100 gives 690. The top edge is unchanged.
        Me.btnUpdateBatch.Location = New System.Drawing.Point(Me.Width - Me.btnUpdateBatch.Width - 10, Me.btnUpdateBatch.Top)
    End Sub
End Class
End Namespace
