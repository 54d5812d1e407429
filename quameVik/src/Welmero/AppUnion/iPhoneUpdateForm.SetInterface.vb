' Sets up and tears down the update form's interface. SetupUpdateGrid gives a grid its cell
' styles, eight columns and click handlers, then places it in pnlContainer. SetInterface sets the
' button captions and moves the batch-update button to the right edge. ReloadUpdateList redraws
' the list from the cached loadedUpdates through LoadList. DisposeResources detaches every
' download-manager and install-helper handler, empties the cached collections, aborts worker
' threads that are still running and stops main_Timer, then hands off to the base class.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
    Partial Public Class iPhoneUpdateForm
        Inherits Welmero.Components.tbBaseGuiForm

#Region "    Variables    "

        ''' <summary>
        ''' DisposeResources removes six event handlers from this manager; any handler added to it
        ''' needs a matching RemoveHandler there, or the manager keeps a reference to the form and
        ''' goes on calling into it.
        ''' </summary>
        Private downloadManager As IPluginDownloadManager
        ''' <summary>
        ''' DisposeResources aborts any of these four threads that is not in the Stopped state.
        ''' </summary>
        Private workerThread1 As Threading.Thread
        Private workerThread2 As Threading.Thread
        Private workerThread3 As Threading.Thread
        Private workerThread4 As Threading.Thread

        Private iconUrls As Dictionary(Of String, String)
        ''' <summary>
        ''' Each package maps to its list of update parameters. ReloadUpdateList redraws from this
        ''' map, and DisposeResources empties it and sets it to Nothing.
        ''' </summary>
        Private loadedUpdates As Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara))
        Private packageList As List(Of FileSharingPackageInfo)
        ''' <summary>
        ''' DisposeResources empties this map and mappedIdentifiers but does not set them to
        ''' Nothing.
        ''' </summary>
        Private downloaders As Dictionary(Of String, IPluginDownloader)
        Private mappedIdentifiers As Dictionary(Of String, String)

#End Region

        ''' <summary>
        ''' strName becomes the grid's Name. Two styles share the same back colour and 9-point font:
        ''' cellStyle is the name column's default, and cellStyleOther, in gray 98,98,98, goes into
        ''' its tbCellStyleOther.
        ''' </summary>
        Private Sub SetupUpdateGrid(ByVal dgv As tbDataGridView, ByVal strName As String)
            With dgv
                Dim cellStyle As New DataGridViewCellStyle()
                cellStyle.BackColor = CellBackColor()
                cellStyle.Font = New Font("", 9.0F)
                cellStyle.ForeColor = CellForeColor()
                cellStyle.SelectionForeColor = Color.Black

                Dim cellStyleOther As New DataGridViewCellStyle()
                cellStyleOther.BackColor = CellBackColor()
                cellStyleOther.Font = New Font("", 9.0F)
                cellStyleOther.ForeColor = Color.FromArgb(98, 98, 98)

                ' The name column and its styles are built first, so it goes into the grid fully
                ' styled when it is added as the second column.
                Dim colName As tbDataGridViewTextBoxColumn = tbDataGridViewHelper.CreateUpdateDataGridColumn(DataType.Object, "", Language.GetString("") & "" & Language.GetString(""), 110, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing)
                colName.DefaultCellStyle = cellStyle
                colName.tbCellStyleOther = cellStyleOther

                ' Layout stays suspended until ResumeLayout at the end, so adding the columns and
                ' the panel causes only one relayout.
                .SuspendLayout()
                .Name = strName
                .ScrollBars = ScrollBars.Both
                .RowTemplate.Height = 50

                ' Rows alternate between light gray (243,243,243) and white.
                .RowsDefaultCellStyle.BackColor = Color.FromArgb(243, 243, 243)
                .AlternatingRowsDefaultCellStyle.BackColor = Color.White

                ' Column order sets display order: logo, name, Info, Summary, a status text
                ' column, a progress column, then StatusImageFile and Extension, each only 5
                ' pixels wide.
                .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Image, "LogoImageFile", "", 58, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.False, SortOrder.None, Nothing))
                .Columns.Add(colName)
                .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Object, "Info", Language.GetString("Info"), 180, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
                .Columns.Add(tbDataGridViewHelper.CreateUpdateDataGridColumn(DataType.Object, "Summary", Language.GetString("Update*Version*"), 130, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
                .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, "", Language.GetString(""), 90, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.False, SortOrder.None, Nothing))
                .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Progress, "", Language.GetString(""), 150, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.True, SortOrder.None, Nothing))
                .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Object, "StatusImageFile", "", 5, False, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
                .Columns.Add(tbDataGridViewHelper.CreateUpdateDataGridColumn(DataType.Object, "Extension", "", 5, True, True, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))

                ' Removing each handler before adding it keeps exactly one subscription when the
                ' same grid is set up again. RemoveHandler does nothing for a handler that is not
                ' attached.
                RemoveHandler dgv.CellClick, AddressOf _uIDataGridView_CellClick
                AddHandler dgv.CellClick, AddressOf _uIDataGridView_CellClick
                RemoveHandler dgv.GroupTextClick, AddressOf OnGroupUpdateClick
                AddHandler dgv.GroupTextClick, AddressOf OnGroupUpdateClick

                Me.pnlContainer.Controls.Add(dgv)
                .ResumeLayout()
            End With
        End Sub

        ''' <summary>
        ''' Base setup runs first, then the captions are replaced with localized strings.
        ''' </summary>
        Protected Overrides Sub SetInterface()
            MyBase.SetInterface()

            Me.btnRefresh.Text = Language.GetString("TryAgain")
            Me.btnBack.Text = Language.GetString("Back")
            Me.btnUpdateBatch.Text = Language.GetString("UpgradeNumberPkg")

            ' The batch button sits 10 pixels from the form's right edge and keeps its vertical
            ' position. For example, with a form width of 800 and a button width of 120, X becomes
            ' 670.
            Me.btnUpdateBatch.Location = New Point(Me.Width - Me.btnUpdateBatch.Width - 10, Me.btnUpdateBatch.Top)
        End Sub

        ''' <summary>
        ''' The sender and EventArgs signature lets this method be attached as an event handler. It
        ''' redraws only when at least one package is cached.
        ''' </summary>
        Private Sub ReloadUpdateList(ByVal sender As Object, ByVal e As System.EventArgs)
            If Me.loadedUpdates IsNot Nothing AndAlso Me.loadedUpdates.Count > 0 Then
                LoadList(Me.loadedUpdates)
            End If
        End Sub

        Public Overrides Sub DisposeResources()
            ' Handlers come off first, so no download or install callback reaches the form while
            ' its collections are being cleared.
            RemoveHandler Me.downloadManager.DownloadItemCompleted, AddressOf Me.OnDownloadItemCompleted
            RemoveHandler Me.downloadManager.TaskStart, AddressOf Me.OnTaskStart
            RemoveHandler Me.downloadManager.TaskAdd, AddressOf Me.OnTaskAdd
            RemoveHandler Me.downloadManager.TaskUpdate, AddressOf Me.OnTaskUpdate
            RemoveHandler Me.downloadManager.DownloadItemCallBack, AddressOf Me.OnDownloadItemCallBack
            RemoveHandler Me.downloadManager.TaskDelete, AddressOf Me.OnTaskDelete
            RemoveHandler iPhoneInstallHelper.InstallEventHandler, AddressOf Me.OnInstallEventHandler

            If Me.loadedUpdates IsNot Nothing Then
                Me.loadedUpdates.Clear()
            End If
            Me.iconUrls.Clear()
            Me.downloaders.Clear()
            Me.mappedIdentifiers.Clear()

            ' This second pass also sets the collections to Nothing so they can be collected. Any
            ' exception here is ignored so teardown goes on.
            Try
                If Me.iconUrls IsNot Nothing Then
                    Me.iconUrls.Clear()
                    Me.iconUrls = Nothing
                End If

                If Me.loadedUpdates IsNot Nothing Then
                    Me.loadedUpdates.Clear()
                    Me.loadedUpdates = Nothing
                End If

                If Me.packageList IsNot Nothing Then
                    Me.packageList.Clear()
                    Me.packageList = Nothing
                End If
            Catch ex As Exception
            End Try

            Try
                ' Each thread has its own Try, so a failing Abort on one thread does not stop the
                ' others from being aborted or the timer from being stopped.
                If Me.workerThread1 IsNot Nothing AndAlso Me.workerThread1.ThreadState <> Threading.ThreadState.Stopped Then
                    Me.workerThread1.Abort()
                End If
            Catch ex As Exception
            End Try

            Try
                If Me.workerThread2 IsNot Nothing AndAlso Me.workerThread2.ThreadState <> Threading.ThreadState.Stopped Then
                    Me.workerThread2.Abort()
                End If
            Catch ex As Exception
            End Try

            Try
                If Me.workerThread3 IsNot Nothing AndAlso Me.workerThread3.ThreadState <> Threading.ThreadState.Stopped Then
                    Me.workerThread3.Abort()
                End If
            Catch ex As Exception
            End Try

            Try
                If Me.workerThread4 IsNot Nothing AndAlso Me.workerThread4.ThreadState <> Threading.ThreadState.Stopped Then
                    Me.workerThread4.Abort()
                End If
            Catch ex As Exception
            End Try

            Try
                ' The timer is stopped so it no longer fires into a form that is being disposed.
                If Me.main_Timer IsNot Nothing Then
                    Me.main_Timer.Stop()
                End If
            Catch ex As Exception
            End Try

            ' The base cleanup runs last, after this form has released its own resources.
            MyBase.DisposeResources()
        End Sub

    End Class
End Namespace
