' Shows the package list for this form, keeps it in step with the package reader service, and
' tears that link down when the form closes. InitServices gets the reader, subscribes to its
' events and starts a load through ReloadSoftInfo, which passes the form's Name as the source. The
' reader then raises PackageReload for progress and PackageReloadCompleted with the full list.
' Both handlers ignore events whose source differs from Name, and both re-invoke themselves on the
' UI thread when called from another thread. BeforeFormClose removes the same subscriptions and
' stops any live search thread.
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class LocalSoftForm
    Inherits Welmero.Components.tbBaseGuiForm

#Region " Windows Form Designer generated code "

#End Region

#Region " Init Controls "

    ''' <summary>
    ''' Builds the grid's columns, styles and handlers, then docks the grid to fill pnlContainer.
    ''' </summary>
    Protected Overridable Sub InittbDataGridView(ByVal dgv As tbDataGridView, ByVal name As String)
        Dim dataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle
        Dim NameColoum As tbDataGridViewTextBoxColumn

        With dgv
            dataGridViewCellStyle2 = New System.Windows.Forms.DataGridViewCellStyle()
            dataGridViewCellStyle2.BackColor = Me.BackColor
            dataGridViewCellStyle2.Font = New System.Drawing.Font("DejaVu Sans", 9.0!)
            dataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
            dataGridViewCellStyle2.SelectionForeColor = Me.ForeColor

            DataGridViewCellStyle1 = New System.Windows.Forms.DataGridViewCellStyle()
            DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
            DataGridViewCellStyle1.Font = New System.Drawing.Font("DejaVu Sans", 9.0!)
            DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(98, 98, 98)

            ' The name column is created first so its default style and secondary style (white
            ' background, grey text) are set before it is added as the second column, after the
            ' icon.
            NameColoum = CType(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, ColumnName.ColSoftName, Language.GetString("应用名称"), 130, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, System.Windows.Forms.SortOrder.None, Nothing), tbDataGridViewTextBoxColumn)
            NameColoum.DefaultCellStyle = dataGridViewCellStyle2
            NameColoum.tbCellStyleOther = DataGridViewCellStyle1

            .SuspendLayout()
            .Name = name
            ' A 50-pixel row height leaves room for the 55-pixel-wide icon column.
            .RowTemplate.Height = 50
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Image, ColumnName.ColSoftIcon, "", 55, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.False, System.Windows.Forms.SortOrder.None, Nothing))
            .Columns.Add(NameColoum)
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, ColumnName.ColSoftVersion, Language.GetString("版本"), 75, True, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.NotSet, System.Windows.Forms.SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, ColumnName.ColSoftType, Language.GetString("类型"), 60, True, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.NotSet, System.Windows.Forms.SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, ColumnName.ColSoftDate, Language.GetString("日期"), 110, False, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.NotSet, System.Windows.Forms.SortOrder.None, Nothing))
            ' This column is declared with a descending sort order, and OnPackageReloadCompleted
            ' sorts the grid by it descending after every reload.
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, ColumnName.ColSoftID, Language.GetString("应用ID"), 110, True, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.NotSet, System.Windows.Forms.SortOrder.Descending, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Progress, ColumnName.ColSoftSource, Language.GetString("来源"), 80, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.False, System.Windows.Forms.SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Size, ColumnName.ColFileSize, Language.GetString("文件大小"), 128, True, False, DataGridViewContentAlignment.MiddleCenter, True, DataGridViewTriState.True, System.Windows.Forms.SortOrder.None, Nothing))
            ' Headerless 5-pixel columns for path, install-option JSON and category.
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, ColumnName.ColSoftPath, "", 5, False, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, System.Windows.Forms.SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, ColumnName.ColSoftInstallOtpionJson, "", 5, False, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, System.Windows.Forms.SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, ColumnName.ColSoftCategory, "", 5, False, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, System.Windows.Forms.SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, ColumnName.ColFileHash, "", 2, True, True, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, System.Windows.Forms.SortOrder.None, Nothing))

            ' Each handler is removed before it is added, so calling this method again on the same
            ' grid does not attach a second copy. RemoveHandler does nothing when the handler is
            ' not attached.
            RemoveHandler dgv.CellClick, AddressOf Me.dgvList_CellClick
            AddHandler dgv.CellClick, AddressOf Me.dgvList_CellClick
            RemoveHandler dgv.CellDoubleClick, AddressOf Me.dgvList_CellDoubleClick
            AddHandler dgv.CellDoubleClick, AddressOf Me.dgvList_CellDoubleClick
            RemoveHandler dgv.SelectionChanged, AddressOf Me.OnSelectionChanged
            AddHandler dgv.SelectionChanged, AddressOf Me.OnSelectionChanged

            .BackgroundColor = Me.BackColor
            .ContextMenuStrip = Me.menuInInstalGrid
            .Dock = DockStyle.Fill
            Me.pnlContainer.Controls.Add(dgv)
            .ResumeLayout()
        End With

        ' These last two statements act on Me.dgvSoft, not the dgv parameter. dgvSoft must
        ' therefore already hold the ColSoftID and ColSoftIcon columns, or the lookups fail.
        Me.dgvSoft.Columns(ColumnName.ColSoftID).HeaderText = Language.GetString("应用ID")

        CType(Me.dgvSoft.Columns(ColumnName.ColSoftIcon), tbDataGridViewColumn).tbShowSelectAll = True

    End Sub

    Protected Sub InitServices()
        ' DirectCast throws if the service returned is not an IApplePackageReader.
        _packageReader = DirectCast(Me._application.GetService(GetType(IApplePackageReader)), IApplePackageReader)

        RemoveHandler _packageReader.PackageReload, AddressOf Me.OnPackageReload
        AddHandler _packageReader.PackageReload, AddressOf Me.OnPackageReload
        RemoveHandler _packageReader.PackageReloadCompleted, AddressOf Me.OnPackageReloadCompleted
        AddHandler _packageReader.PackageReloadCompleted, AddressOf Me.OnPackageReloadCompleted
        RemoveHandler _packageReader.PackageAdd, AddressOf Me.OnPackagesAdd
        AddHandler _packageReader.PackageAdd, AddressOf Me.OnPackagesAdd
        RemoveHandler _packageReader.PackageRemoved, AddressOf Me.OnPackageRemoved
        AddHandler _packageReader.PackageRemoved, AddressOf Me.OnPackageRemoved

        ' The subscriptions above must be in place before this load starts, or its progress and
        ' completion events would reach no handler.
        ReloadSoftInfo(False)

    End Sub

    ''' <summary>
    ''' Unhooks this form from the reader service and from iPhoneInstallHelper's events so that
    ''' neither can call into a closed form. The base close logic runs last.
    ''' </summary>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        If _packageReader IsNot Nothing Then
            RemoveHandler _packageReader.PackageReload, AddressOf Me.OnPackageReload
            RemoveHandler _packageReader.PackageReloadCompleted, AddressOf Me.OnPackageReloadCompleted
            RemoveHandler _packageReader.PackageAdd, AddressOf Me.OnPackagesAdd
            RemoveHandler _packageReader.PackageRemoved, AddressOf Me.OnPackageRemoved
        End If

        RemoveHandler iPhoneInstallHelper.UpdateInstallCountEventHandler, AddressOf OnUpdateInstallCount
        RemoveHandler iPhoneInstallHelper.InstallEventHandler, AddressOf OnInstall

        ' Any exception from checking or aborting the search thread is swallowed, so closing
        ' continues.
        Try
            If Not (_tdSearch Is Nothing) Then
                If _tdSearch.IsAlive Then
                    _tdSearch.Abort()
                End If
            End If
        Catch ex As Exception
        End Try

        MyBase.BeforeFormClose(pblnCancelClose)
    End Sub

#End Region

    ''' <summary>
    ''' Passed as the last argument to AddItemToDatagridview when a reload completes, then cleared.
    ''' </summary>
    Private reloadIsLoading As Boolean

    ''' <summary>
    ''' Marks the load as in progress by disabling Refresh, showing the loading panel and clearing
    ''' _isReloadCategory. OnPackageReloadCompleted reverses all three.
    ''' </summary>
    Protected Overridable Sub ReloadSoftInfo(ByVal isRefresh As Boolean)
        _isReloadCategory = False
        Me.btnRefresh.Enabled = False
        Me.pnlLoading.Visible = True

        lblLoading.Text = Language.GetString("加载中...")
        ' DoEvents lets the loading panel paint before Load is called.
        System.Windows.Forms.Application.DoEvents()

        ' Me.Name is the source tag that the reload handlers compare against, so this form ignores
        ' loads started under any other name.
        _packageReader.Load(Me.Name, isRefresh)
    End Sub

    ''' <summary>
    ''' Reports per-package progress as a percentage. "/" is floating-point division and CInt rounds
    ''' half to even. For example, index 3 of 8 gives 37.5, which becomes 38, while 1 of 8 gives
    ''' 12.5, which becomes 12. If PackagesCount is 0, the quotient is not finite and CInt throws.
    ''' </summary>
    Protected Overridable Sub OnPackageReload(ByVal package As PackageInfo, ByVal index As Integer, ByVal PackagesCount As Integer, ByVal strSource As String)
        If Me.InvokeRequired Then
            ' Invoke blocks the calling thread until this same method has run on the UI thread
            ' with the same arguments.
            Me.Invoke(New PackageReloadHandler(AddressOf OnPackageReload), New Object() {package, index, PackagesCount, strSource})
        Else
            ' Sources are compared without regard to case.
            If String.Compare(strSource, Me.Name, True) <> 0 Then
                Return
            End If

            SetTreeNodeLoadProgress(CInt(index / PackagesCount * 100))
            ' The third placeholder is always filled with an empty string.
            lblLoading.Text = String.Format(Language.GetString("加载中... {0}/{1}{2}"), index, PackagesCount, "")
        End If
    End Sub

    ''' <summary>
    ''' Adds one package as a single-element array. The returned row list is not kept, and the
    ''' category list and row count are refreshed afterwards.
    ''' </summary>
    Protected Overridable Sub OnPackageAdd(ByVal package As PackageInfo)
        Dim lstRows As List(Of DataGridViewRow)

        If Me.InvokeRequired Then
            Me.Invoke(New OnPackageAddHandler(AddressOf OnPackageAdd), New Object() {package})
        Else
            lstRows = Me.AddItemToDatagridview(New PackageInfo() {package}, True, True)
            If lstRows IsNot Nothing Then
                lstRows.Clear()
                lstRows = Nothing
            End If

            SetSoftCategory()
            UpdateDataGridviewRowsCount(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Replaces the grid's contents with the full package list, then restores the idle state that
    ''' ReloadSoftInfo changed.
    ''' </summary>
    Protected Overridable Sub OnPackageReloadCompleted(ByVal lstPackages As List(Of PackageInfo), ByVal strSource As String)
        Dim lstRows As List(Of DataGridViewRow)

        If Me.InvokeRequired Then
            Me.Invoke(New PackageReloadCompletedEventHandler(AddressOf OnPackageReloadCompleted), New Object() {lstPackages, strSource})
        Else
            If String.Compare(strSource, Me.Name, True) <> 0 Then
                Return
            End If

            ' The rows and _dictSoft are cleared together, so the dictionary never holds entries
            ' for rows that are gone before AddItemToDatagridview refills both.
            Me.dgvSoft.SuspendLayout()
            Me.dgvSoft.Rows.Clear()
            _dictSoft.Clear()
            Me.dgvSoft.ResumeLayout()

            lstRows = AddItemToDatagridview(lstPackages.ToArray(), False, reloadIsLoading)
            If lstRows IsNot Nothing Then
                lstRows.Clear()
                lstRows = Nothing
            End If
            reloadIsLoading = False

            ' Passes -1 rather than a 0–100 percentage, as sent during loading, once loading ends.
            SetTreeNodeLoadProgress(-1)
            Me.pnlLoading.Visible = False
            Me.btnRefresh.Enabled = True

            ' Sorting runs after the rows are added, so new rows are ordered by app ID descending,
            ' matching the column's declared sort order.
            Me.dgvSoft.Sort(Me.dgvSoft.Columns(ColumnName.ColSoftID), System.ComponentModel.ListSortDirection.Descending)
            SetSoftCategory()
            UpdateInterTimeOfSearch()
            ' Set last, after the category list has been rebuilt from the new rows.
            _isReloadCategory = True
        End If
    End Sub

End Class


End Namespace
