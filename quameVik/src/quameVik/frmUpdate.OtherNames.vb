Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmUpdate

    ' The names frmUpdate.AppInfo, frmUpdate.LoadData, frmUpdate.InstallAndIgnore and
    ' frmUpdate.UpdateAllState (other versions' update flows) call the page's members by.

    ''' <summary>The key of the text the log gives a failure of the update page (LanguageHelper).</summary>
    Private Enum Keys
        UNKNOWN
    End Enum

    ''' <summary>The page's texts by key, from the program's language.</summary>
    Private NotInheritable Class LanguageHelper
        Public Shared Function GetLanguageString(ByVal key As Keys) As String
            Return LanguageInterface.Instance().GetString(key.ToString())
        End Function
    End Class

    ' The columns frmUpdate.LoadData names: the app (the name cell holds the icon) and its current version; the log's title.
    Private Const STR_COLUMN_ICON As String = TBLCOL_INFORMATION
    Private Const STR_COLUMN_CURRENTVER As String = "col_CurrentVersion"
    Private Const STR_TITLE_UPDATE As String = "frmUpdate"

    Private Delegate Sub StateSignal(ByVal b As Boolean)
    Private Delegate Sub DataGridView_SetGlobeColumnTop(ByVal b As Boolean)

    ''' <summary>The updates the page knows, by identifier (the list ReloadPackage reads).</summary>
    Private Function UpdatesDict() As Dictionary(Of String, UpdatePackageInfo)
        If mdicPackages Is Nothing Then
            mdicPackages = New Dictionary(Of String, UpdatePackageInfo)
        End If
        Return mdicPackages
    End Function

    ''' <summary>The updates the user chose to ignore (the list of frmUpdate.DownloadEvents).</summary>
    Private Function IgnoredList() As List(Of UpdatePackageInfo)
        If _ignoreList Is Nothing Then
            _ignoreList = New List(Of UpdatePackageInfo)
        End If
        Return _ignoreList
    End Function

    ''' <summary>The program's package reader (the local packages).</summary>
    Private Function PackageReaderOfProgram() As ApplePackageReader
        If mPackageReader Is Nothing AndAlso mApplication IsNot Nothing Then
            mPackageReader = TryCast(mApplication.GetService(GetType(IApplePackageReader)), ApplePackageReader)
        End If
        Return mPackageReader
    End Function

    ''' <summary>The phone's install helper (made when first needed).</summary>
    Private Function InstallHelperOfDevice() As iPhoneInstallHelper
        If mInstallHelper Is Nothing Then
            InitInstallHelper()
        End If
        Return mInstallHelper
    End Function

    ''' <summary>The id the ignore list of the phone is kept under.</summary>
    Private Function IgnoreDeviceId() As String
        If mDevice Is Nothing Then
            Return ""
        End If
        Return mDevice.Identifier
    End Function

    Private Sub ShowLoading(ByVal value As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New StateSignal(AddressOf ShowLoading), value)
            Return
        End If
        Me.pnlLoading.Visible = value
        If value Then
            Me.pnlLoading.BringToFront()
        End If
    End Sub

    Private Sub ShowLoadingView(ByVal value As Boolean)
        ShowLoading(value)
    End Sub

    ''' <summary>Whether the page may go on showing what was read: it has loaded and is not closed.</summary>
    Private Shared Function CanContinueDo(ByVal frm As frmUpdate) As Boolean
        Return frm IsNot Nothing AndAlso Not frm.IsDisposed AndAlso frm.InitCompleted
    End Function

    Private Shared Function frmDeviceBase_GetCurrentDevice(ByVal frm As frmDeviceBase) As Object
        Return frm.Device
    End Function

    Private Sub UpdateDataGridView(ByVal dict As Dictionary(Of String, UpdatePackageInfo), ByVal isClear As Boolean)
        __SetDataDict(dict, isClear)
    End Sub

    Private Sub LoadUpdatePackages(ByVal dict As Dictionary(Of String, UpdatePackageInfo), ByVal isClear As Boolean)
        __SetDataDict(dict, isClear)
    End Sub

    Private Sub LoadUpdatePackages(ByVal list As List(Of UpdatePackageInfo), ByVal isClear As Boolean)
        __SetDataDict(list, isClear)
    End Sub

    Private Sub AddUpdateNode(ByVal list As List(Of UpdatePackageInfo), ByVal isClear As Boolean)
        __SetDataDict(list, isClear)
    End Sub

    Private Sub AddUpdateNode(ByVal app As UpdatePackageInfo)
        __SetDataDict(app)
    End Sub

    ''' <summary>The row's icon (SetRowImage).</summary>
    Private Sub AddUpdateNode(ByVal row As tbDataGridViewRow, ByVal image As Image)
        SetRowImage(row, image)
    End Sub

    Private Sub UpdateUpdateNode(ByVal app As UpdatePackageInfo)
        __UpdateRowStatus(app)
    End Sub

    ''' <summary>The number of updates on the page's node (-1: the rows shown).</summary>
    Private Sub UpdateNodeNumber(ByVal count As Integer)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Integer)(AddressOf UpdateNodeNumber), count)
            Return
        End If
        SetUpdateCount(count)
    End Sub

    Private Sub UpdateCount(ByVal count As Integer)
        UpdateNodeNumber(count)
    End Sub

    Private Sub RefreshUpdateCount()
        UpdateNodeNumber(-1)
    End Sub

    ''' <summary>Tells of the updates found: their number on the page's node.</summary>
    Private Sub BeginPopUpMessage(ByVal frm As frmUpdate)
        frm.UpdateNodeNumber(-1)
    End Sub

    ''' <summary>No background check runs: the updates already known are shown with their number.</summary>
    Private Sub ShowUpdateTip()
        If CanContinueDo(Me) Then
            UpdateDataGridView(UpdatesDict(), True)
            BeginPopUpMessage(Me)
        End If
    End Sub

    ''' <summary>Forgets the updates read before (a forced reload reads them again).</summary>
    Private Sub cacheFile()
        For Each app As UpdatePackageInfo In UpdatesDict().Values
            app.Dispose()
        Next
        UpdatesDict().Clear()
        If Me.InitCompleted Then
            UpdateDataGridView(UpdatesDict(), True)
        End If
    End Sub

    ''' <summary>The page's controls usable (True) or held while the list is read (False).</summary>
    Private Sub setUI(ByVal enabled As Boolean)
        SetLoadingStatus(Not enabled)
    End Sub

    ''' <summary>The list's "no data" mark (no update found).</summary>
    Private Sub ShowNoUpdate(ByVal value As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New StateSignal(AddressOf ShowNoUpdate), value)
            Return
        End If
        BinDgv.tbShowNoData = value
        BinDgv.Invalidate()
    End Sub

    ''' <summary>The refresh held (and the loading mark shown) while the list is read.</summary>
    Private Sub SetRefreshStatus(ByVal refreshing As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New StateSignal(AddressOf SetRefreshStatus), refreshing)
            Return
        End If
        Me.btnRefresh.Enabled = Not refreshing
        ShowLoading(refreshing)
    End Sub

    Private Sub SetLoadingStatus(ByVal btn As tbButton, ByVal isLoading As Boolean)
        btn.Enabled = Not isLoading
    End Sub

    Private Sub UpdateButtonState(ByVal updating As Boolean)
        Me.btnUpdateAll.Enabled = Not updating
    End Sub

    Private Function IsDeviceDisconnected() As Boolean
        Return mDevice Is Nothing OrElse Not mDevice.IsConnected
    End Function

    ''' <summary>
    ''' The updates of the packages as the update helper reads them (for the apps iTunes keeps), by
    ''' identifier.
    ''' </summary>
    Private Function GetSoftInfoFromITunesCacheFiles(ByVal packages As List(Of PackageInfo), ByVal device As Welmero.Device.iPhoneDevice) As Dictionary(Of String, UpdatePackageInfo)
        Dim result As New Dictionary(Of String, UpdatePackageInfo)
        If packages Is Nothing OrElse packages.Count = 0 Then
            Return result
        End If
        Dim updates As List(Of UpdatePackageInfo) = CoreUpdateHelper.Instance().CheckLocalSoftUpdate(packages)
        If updates IsNot Nothing Then
            For Each update As UpdatePackageInfo In updates
                result(update.Identifier) = update
            Next
        End If
        Return result
    End Function

    ''' <summary>The local package of the app in that version (TestDownloadedIPAPackage), or Nothing.</summary>
    Private Function GetSpecialSoftFromITunesPackageInfoCache(ByVal identifier As String, ByVal version As String) As PackageInfo
        Return TestDownloadedIPAPackage(identifier, version, False)
    End Function

    ''' <summary>The updates without an icon take the artwork of their local package.</summary>
    Private Sub RecoverSpringboardIconFromiTunesArtwork(ByVal device As Welmero.Device.iPhoneDevice)
        If device Is Nothing Then
            Return
        End If
        For Each app As UpdatePackageInfo In UpdatesDict().Values
            If app.AppIcon IsNot Nothing Then
                Continue For
            End If
            Dim local As PackageInfo = TestDownloadedIPAPackage(app.Identifier, "", True)
            If local IsNot Nothing AndAlso local.iTunesArtwork IsNot Nothing Then
                app.InitImage(local.iTunesArtwork, True)
            End If
        Next
    End Sub

    ''' <summary>The server's answer (the updates by package) as the page's updates by identifier.</summary>
    Private Shared Function ToUpdatePackages(ByVal answer As Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara))) As Dictionary(Of String, UpdatePackageInfo)
        Dim result As New Dictionary(Of String, UpdatePackageInfo)
        If answer Is Nothing Then
            Return result
        End If
        For Each pair As KeyValuePair(Of FileSharingPackageInfo, List(Of SoftUpdatePara)) In answer
            If pair.Value Is Nothing OrElse pair.Value.Count = 0 Then
                Continue For
            End If
            Dim para As SoftUpdatePara = pair.Value(0)
            Dim app As New UpdatePackageInfo
            app.Identifier = pair.Key.Identifier
            app.Name = If(String.IsNullOrEmpty(para.Name), pair.Key.Name, para.Name)
            app.Version = para.Version
            app.ItemId = pair.Key.ItemId
            app.CrackedInfo = pair.Key.CrackedInfo
            app.OldVersion = pair.Key.Version
            app.OldPackagePath = pair.Key.PackagePath
            app.SoftUpdatePara = para
            result(app.Identifier) = app
        Next
        Return result
    End Function

    ''' <summary>
    ''' Reads the updates again in the background (force: the phone's apps are read anew): the
    ''' phone's updates on the device page, else the local packages' (ReloadPackage).
    ''' </summary>
    Private Sub RefreshData(ByVal force As Boolean)
        mIsForceReset = force
        Dim worker As New Threading.Thread(AddressOf RefreshDataThread)
        worker.IsBackground = True
        worker.Start()
    End Sub

    Private Sub RefreshDataThread()
        Try
            If m_IsDeviceUpdate Then
                mBackgroudCheckRuning = True
                CheckBackgroundUpdate()
            Else
                ReloadPackage()
            End If
        Catch ex As Exception
            Common.LogException(ex.ToString(), STR_TITLE_UPDATE)
        Finally
            mBackgroudCheckRuning = False
        End Try
    End Sub

    ''' <summary>Shows the updates whose name or identifier holds the text (all for an empty text); ignored ones stay hidden.</summary>
    Private Sub FilterAppBySearchText(ByVal text As String)
        Dim key As String = (text & "").Trim().ToLower()
        BinDgv.SuspendLayout()
        For Each row As DataGridViewRow In BinDgv.Rows
            Dim app As UpdatePackageInfo = TryCast(row.Tag, UpdatePackageInfo)
            If app Is Nothing Then
                Continue For
            End If
            If IgnoredList().Contains(app) AndAlso Not _showIgnore Then
                row.Visible = False
                Continue For
            End If
            row.Visible = key.Length = 0 OrElse (app.Name & "").ToLower().Contains(key) OrElse (app.Identifier & "").ToLower().Contains(key)
        Next
        BinDgv.ResumeLayout()
        ResizeUpdateControl()
    End Sub

    Private Sub IngoreUpdate(ByVal rows As DataGridViewSelectedRowCollection)
        IngoreSelectedPackageInfos(rows)
    End Sub

    Private Sub IngoreSelectedPackageInfos(ByVal rows As DataGridViewSelectedRowCollection)
        Dim list As New List(Of DataGridViewRow)
        For Each row As DataGridViewRow In rows
            list.Add(row)
        Next
        IngoreSelectedPackageInfos(list)
    End Sub

    ''' <summary>The ignored updates changed: the rows of ignored ones are shown or hidden again.</summary>
    Private Sub OnIgnoredChanged()
        RefreshList()
    End Sub

    Private Sub RevealFile(ByVal path As String)
        Common.OpenExplorer(path)
    End Sub

    ''' <summary>Asks for the update of the package's row (IsItemInList).</summary>
    Private Sub UpdateApp(ByVal package As PackageInfo, ByVal language As LanguageInterface)
        If package Is Nothing Then
            Return
        End If
        Dim row As tbDataGridViewRow = GetAppRow(package.Identifier, package.Version, -1)
        If row IsNot Nothing Then
            IsItemInList(row, False)
        End If
    End Sub

    ''' <summary>The update (update) or install of the row's app is asked for, with the Apple ID given (IsItemInList).</summary>
    Private Function UpdateAppClick(ByVal row As tbDataGridViewRow, ByVal update As Boolean, ByVal account As String) As Boolean
        Return IsItemInList(row, Not update, account)
    End Function

    Private Sub ChangeCellStatus(ByVal row As tbDataGridViewRow, ByVal status As DownloadStatus, ByVal item As MultiThreadDownloadItem, ByVal progress As Integer)
        __SetDownloadStatus(row, status, item, progress)
    End Sub

    Private Function IsRightToLeft(ByVal row As tbDataGridViewRow) As Boolean
        Return row IsNot Nothing AndAlso row.DataGridView IsNot Nothing AndAlso row.DataGridView.RightToLeft = RightToLeft.Yes
    End Function

    ''' <summary>The tip of a row's status cell (its failure reason, else its text) beside the mouse.</summary>
    Private Sub ToolTipProgressCell(ByVal e As CellButtonEventArgs, ByVal rightToLeft As Boolean)
        Dim cell As tbDataGridViewProgressCellEx = TryCast(e.Cell, tbDataGridViewProgressCellEx)
        If cell Is Nothing Then
            Return
        End If
        Dim text As String = If(String.IsNullOrEmpty(cell.tbTextFail), cell.tbText, cell.tbTextFail)
        If String.IsNullOrEmpty(text) Then
            Me.tipDgvCell.Hide(Me)
            Return
        End If
        Dim pt As Point = Me.PointToClient(Control.MousePosition)
        If rightToLeft Then
            pt.X -= TextRenderer.MeasureText(text, Me.Font).Width + 10
        Else
            pt.X += 10
        End If
        pt.Y += 10
        Me.tipDgvCell.Show(text, Me, pt)
    End Sub

    Private Sub InstallPackageInfos(ByVal rows As List(Of tbDataGridViewRow))
        InstallPackageInfos(New List(Of DataGridViewRow)(rows))
    End Sub

    Private Function ApplyPackageProgressToAllSelectedItem(ByVal rows As List(Of tbDataGridViewRow), ByVal update As Boolean) As Boolean
        Return ApplyPackageProgressToAllSelectedItem(New List(Of DataGridViewRow)(rows), update)
    End Function

    Private Function GetCellRectangle(ByVal row As tbDataGridViewRow) As Rectangle
        Return BinDgv.GetRowDisplayRectangle(row.Index, False)
    End Function

    ''' <summary>The number of the downloaded updates still to be installed (their status text not "installed").</summary>
    Private Sub SetAllUpdateCount(ByVal downloadedRows As List(Of tbDataGridViewRow))
        Dim count As Integer = 0
        For Each row As tbDataGridViewRow In downloadedRows
            Dim cell As tbDataGridViewProgressCellEx = TryCast(row.Cells("Download"), tbDataGridViewProgressCellEx)
            If cell Is Nothing OrElse String.IsNullOrEmpty(cell.tbText) Then
                count += 1
            End If
        Next
        SetAllUpdateCount(count)
    End Sub

End Class

''' <summary>Sorts rows by their place in the list (SortType), as frmUpdate.InstallAndIgnore asks.</summary>
Partial Public Class DataGridViewRowComparer
    Public Sub New(ByVal sort As SortType)
        Me.sort = sort
    End Sub
End Class
End Namespace
