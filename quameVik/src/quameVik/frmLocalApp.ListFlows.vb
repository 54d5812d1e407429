Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmLocalApp

    ' The names frmLocalApp.PackageRows, frmLocalApp.AddAndDeleteFiles and frmLocalApp.DragAndSearch
    ' (other versions' list flows: analysing packages, the install states, the search and its pages)
    ' call the page's members by.

    ''' <summary>
    ''' The other version's page modes (analysing package files, searching cracked packages: no page
    ''' of this screen has them, so their values are none of the screen's keys) and the keys of
    ''' its texts.
    ''' </summary>
    Private NotInheritable Class LangKey
        Public Const AppList_AnalyzeFile As FunctionKey = CType(-1001, FunctionKey)
        Public Const AppList_ShortCrackedSearch As FunctionKey = CType(-1002, FunctionKey)
        Public Const AppList_AutoCrackSearch As FunctionKey = CType(-1003, FunctionKey)
        Public Const AppAnalyze_Reading As String = "AppAnalyze_Reading"
        Public Const AppAnalyze_Uncompress As String = "AppAnalyze_Uncompress"
        Public Const AppAnalyze_VerifySigning As String = "AppAnalyze_VerifySigning"
        Public Const AppAnalyze_SigningStart As String = "AppAnalyze_SigningStart"
        Public Const AppAnalyze_NewAppFound As String = "AppAnalyze_NewAppFound"
    End Class

    ''' <summary>Where the list stands: being loaded, loaded, or empty.</summary>
    Private Enum ListState
        Loading
        Loaded
        Empty
    End Enum

    ''' <summary>Where loading packages stands.</summary>
    Private Enum LoadState
        Loading
        Loaded
        Failed
    End Enum

    ''' <summary>How a listed package stands against the phone's apps.</summary>
    Private Enum AppInstallState
        NotInstalled
        Installed
        NewerInstalled
        OlderInstalled
    End Enum

    Private Delegate Function AddItemHandler(ByVal lstPackages As PackageInfo(), ByVal firstposition As Boolean, ByVal force_insert As Boolean) As Object
    Private Delegate Sub DeletePackageHandler(ByVal lstPackages As List(Of PackageInfo))
    Private Delegate Sub fmLog_Search(ByVal lstShow As List(Of PackageInfo))

    ' The filter buttons' Tag prefixes (the filter menus of frmLocalApp.KindAccountCategory, frmLocalApp.CrackedFilter and frmLocalApp.Filters) and the value meaning "all".
    Private Const FilterKind As String = ""
    Private Const FilterAccount As String = "APPLEID_"
    Private Const FilterCategory As String = "CATEGORY_"
    Private Const FilterCrack As String = "tsmiCracked_"
    Private Const AllTab As String = "0"

    ''' <summary>How many packages the list shows before its "show more" bar.</summary>
    Private Const ListPageSize As Integer = 50

    ''' <summary>The texts joined (String.Concat).</summary>
    Private Shared Function vbPascal(ByVal ParamArray texts() As Object) As String
        Return String.Concat(texts)
    End Function

    Private Sub ShowTipMessage(ByVal isVisible As Boolean, ByVal text As String)
        Me.ShowStateMessage(isVisible, text)
    End Sub

    Private Sub SetListState(ByVal state As ListState)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of ListState)(AddressOf SetListState), state)
            Return
        End If
        Me.pnlLoading.Visible = (state = ListState.Loading)
        If state = ListState.Empty Then
            Me.AdjustTableHeight(AdjustImportControlState.Only)
        ElseIf state = ListState.Loaded Then
            Me.AdjustTableHeight(AdjustImportControlState.Hide)
        End If
    End Sub

    Private Sub SetLoadState(ByVal state As LoadState)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of LoadState)(AddressOf SetLoadState), state)
            Return
        End If
        Me.pnlLoading.Visible = (state = LoadState.Loading)
        If state = LoadState.Failed Then
            Me.ShowInfoException(True, Language.GetString("LocalApp.LoadFailed"))
        End If
    End Sub

    ''' <summary>The number of the page's packages on its node (-1: the rows shown).</summary>
    Private Sub ShowAppCount(ByVal count As Integer)
        If count < 0 Then
            count = Me.GetVisbleRowCount()
        End If
        Me.UpdateFunctionCount(Me.FunctionMappingKey, count)
    End Sub

    Private Sub SetLocalProgressValue(ByVal count As Integer)
        ShowAppCount(count)
    End Sub

    Private Sub ShowCrackedItem(ByVal count As Integer)
        ShowAppCount(count)
    End Sub

    Private Sub SetAnalyzing(ByVal analyzing As Boolean)
        Me.SetControlsEnableStatus(Not analyzing)
    End Sub

    Private Sub EnableFuncGroup(ByVal enabled As Boolean)
        Me.SetControlsEnableStatus(enabled)
    End Sub

    ''' <summary>The list shows only part of the packages: its "show more" bar is shown.</summary>
    Private Sub SetLoadLimited(ByVal limited As Boolean)
        Me.SetAppPageVisible(limited)
    End Sub

    Private Sub SetAppPageVisible(ByVal visible As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New SetStateCallback(AddressOf SetAppPageVisible), visible)
            Return
        End If
        Me.pnlBottom.Visible = visible
    End Sub

    ''' <summary>The "show more" bar: a click shows every package of the search.</summary>
    Private Sub InitBottomPanel()
        m_intPageSize = ListPageSize
        m_blnShowAll = False
        Me.pnlBottom.Cursor = Cursors.Hand
        RemoveHandler Me.pnlBottom.Click, AddressOf pnlBottom_ShowAll
        AddHandler Me.pnlBottom.Click, AddressOf pnlBottom_ShowAll
    End Sub

    Private Sub pnlBottom_ShowAll(ByVal sender As Object, ByVal e As EventArgs)
        m_blnShowAll = True
        Me.DoSearching(True)
    End Sub

    ''' <summary>With a phone, the rows' install states are read again.</summary>
    Private Sub ResponseDeviceAction()
        If mDevice IsNot Nothing Then
            Me.SetProgressStateWithConnect(True)
        End If
    End Sub

    ''' <summary>The page's packages as the package reader keeps them; addRows lists them too.</summary>
    Private Function LoadPackageFromDatabase(ByVal addRows As Boolean) As List(Of PackageInfo)
        Dim packages As List(Of PackageInfo) = Nothing
        If ReaderOfProgram() IsNot Nothing Then
            packages = Me.GetPackages(False)
        End If
        If packages Is Nothing Then
            packages = New List(Of PackageInfo)
        End If
        If addRows AndAlso packages.Count > 0 Then
            AddPackageRows(packages.ToArray, False, False)
        End If
        Return packages
    End Function

    Private Sub ShowNoAppTip(ByVal show As Boolean)
        Me.pnlNoApp.Visible = show
    End Sub

    Private Sub ShowLocalList(ByVal show As Boolean)
        Me.pnlContent.Visible = show
    End Sub

    Private Sub RefreshToolbar(ByVal refresh As Boolean)
        If refresh Then
            Me.RefreshToolBarButtonState()
        End If
    End Sub

    ''' <summary>The row's state text: how the package stands against the phone's apps ("" without a phone).</summary>
    Private Function GetPackageState(ByVal package As PackageInfo) As String
        If mDevice Is Nothing Then
            Return ""
        End If
        Dim installed As Dictionary(Of String, FileSharingPackageInfo) = mDevice.InstalledApplications(ApplicationType.User, False)
        Return Language.GetString("LocalApp.State." & GetInstallState(package, installed).Key.ToString())
    End Function

    Private Function LocalPackageMatchFavourite(ByVal package As PackageInfo, ByVal identifiers As List(Of String), ByVal paths As List(Of String)) As Boolean
        Return Me.CheckfavoriteByInfo(package, identifiers, paths)
    End Function

    ''' <summary>The row the list shows first (kept when rows are added).</summary>
    Private ReadOnly Property MobileSettingsScrollIndex As Integer
        Get
            Return Me.GetFirstVisibleRowIndex()
        End Get
    End Property

    Private Function IsDeviceSupported(ByVal package As PackageInfo) As Boolean
        Return Me.IsNotWithNewDevice(package)
    End Function

    Private Function IsFirmwareSupported(ByVal package As PackageInfo) As Boolean
        Return Me.IsNotWithNewFirmware(package)
    End Function

    ''' <summary>How the package stands against the phone's apps, with the installed version (ComparePackageVersion).</summary>
    Private Function GetInstallState(ByVal package As PackageInfo, ByVal installed As Dictionary(Of String, FileSharingPackageInfo)) As KeyValuePair(Of AppInstallState, String)
        Dim result As KeyValuePair(Of EnumInstallResult, String) = Me.ComparePackageVersion(package, installed)
        Dim state As AppInstallState = AppInstallState.NotInstalled
        Select Case result.Key
            Case EnumInstallResult.Same
                state = AppInstallState.Installed
            Case EnumInstallResult.InstalledNewer
                state = AppInstallState.NewerInstalled
            Case EnumInstallResult.InstalledOlder
                state = AppInstallState.OlderInstalled
        End Select
        Return New KeyValuePair(Of AppInstallState, String)(state, result.Value)
    End Function

    ''' <summary>The loading mark tells that packages are being deleted (True) or goes (False).</summary>
    Private Sub ShowDeleting(ByVal deleting As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New SetStateCallback(AddressOf ShowDeleting), deleting)
            Return
        End If
        Me.lblLoading.Text = If(deleting, Language.GetString("LocalApp.Deleting"), "")
        Me.pnlLoading.Visible = deleting
    End Sub

    Private Sub ReloadSoftList(ByVal isClear As Boolean)
        Me.ShowDeleting(False)
        Me.DoSelectionChanged(False, isClear)
    End Sub

    ''' <summary>The packages of the selected rows (selectedOnly), else all the page's packages.</summary>
    Private Function GetSelectedPackages(ByVal selectedOnly As Boolean) As List(Of PackageInfo)
        Dim result As New List(Of PackageInfo)
        If Not selectedOnly Then
            If ReaderOfProgram() IsNot Nothing Then
                result.AddRange(Me.GetPackages(False))
            End If
            Return result
        End If
        If mDgvApp IsNot Nothing Then
            For Each row As DataGridViewRow In mDgvApp.SelectedRows
                Dim info As PackageInfo = TryCast(row.Tag, PackageInfo)
                If info IsNot Nothing Then
                    result.Add(info)
                End If
            Next
        End If
        Return result
    End Function

    ''' <summary>The list has no row left to show: the page goes back to its import panel.</summary>
    Private Sub UserControlSwitchBack(ByVal refresh As Boolean, ByVal clear As Boolean)
        If clear Then
            Me.ClearAppList()
        End If
        Me.AdjustTableHeight(AdjustImportControlState.Only)
        If refresh Then
            Me.DoSelectionChanged(False, False)
        End If
    End Sub

    Private Function GetVisbleRowCount() As Integer
        Dim count As Integer = 0
        If mDgvApp IsNot Nothing Then
            For Each row As DataGridViewRow In mDgvApp.Rows
                If row.Visible Then
                    count += 1
                End If
            Next
        End If
        Return count
    End Function

    ''' <summary>The rows of the packages are shown (added where missing).</summary>
    Private Sub PrepareAppsVisible(ByVal packages As PackageInfo(), ByVal firstposition As Boolean, ByVal force_insert As Boolean)
        Me.AddPackageRows(packages, firstposition, force_insert)
    End Sub

    Private Sub ShowFavouriteCount(ByVal count As Integer)
        Me.UpdateFavouriteCount(count)
    End Sub

End Class
End Namespace
