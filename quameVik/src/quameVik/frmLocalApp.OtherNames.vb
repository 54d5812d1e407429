Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmLocalApp

    ' The names frmLocalApp.vb, .2 - .5, .8 and .9 (other versions' page flows) call the page's members by.

    ''' <summary>The page kinds the other version names: the favourites page ("get application").</summary>
    Private NotInheritable Class Command
        Public Const GetApplication As FunctionKey = FunctionKey.LI_LOCALFAVOURITEAPP
    End Class

    ''' <summary>The list kinds the other version names: the favourites ("collected apps").</summary>
    Private NotInheritable Class CatlogDisplayType
        Public Const CollectApps As FunctionKey = FunctionKey.LI_LOCALFAVOURITEAPP
    End Class

    ''' <summary>How the page loads its list: all packages.</summary>
    Private Enum LocalAppLoadMode
        All
    End Enum

    ''' <summary>How the list is shown again: as it is loaded.</summary>
    Private Enum RefreshMode
        [Default]
    End Enum

    ''' <summary>The filter of the list: the filter menus' choices applied again (FilterApps).</summary>
    Private Class AppListFilter
        Private ReadOnly mOwner As frmLocalApp

        Public Sub New(ByVal owner As frmLocalApp)
            mOwner = owner
        End Sub

        ''' <summary>The search text the list was filtered with last.</summary>
        Public Property Filter As String = ""

        Public Sub SetFilter(ByVal value As String)
            Me.Filter = value & ""
            mOwner.FilterApps(False)
        End Sub
    End Class

    Private mAppFilter As AppListFilter

    Private ReadOnly Property AppFilter As AppListFilter
        Get
            If mAppFilter Is Nothing Then
                mAppFilter = New AppListFilter(Me)
            End If
            Return mAppFilter
        End Get
    End Property

    ''' <summary>The program's package reader (the local packages), with this page's reload handler joined.</summary>
    Private Function ReaderOfProgram() As ApplePackageReader
        If mApplePackageReader Is Nothing AndAlso mApplication IsNot Nothing Then
            mApplePackageReader = TryCast(mApplication.GetService(GetType(IApplePackageReader)), ApplePackageReader)
            If mApplePackageReader IsNot Nothing Then
                RemoveHandler mApplePackageReader.PackageReloadCompleted, AddressOf mApplePackageReader_PackageReloadCompleted
                AddHandler mApplePackageReader.PackageReloadCompleted, AddressOf mApplePackageReader_PackageReloadCompleted
            End If
        End If
        mPackageReader = mApplePackageReader
        Return mApplePackageReader
    End Function

    ''' <summary>The delete and install commands follow the selection (install also needs a phone).</summary>
    Private Sub RefreshToolBarButtonState()
        Dim selected As Boolean = mDgvApp IsNot Nothing AndAlso GetSelectItemsCount() > 0
        Me.SetDeleteButtonEnable(selected)
        Me.btnInstall.Enabled = selected AndAlso mDevice IsNot Nothing
    End Sub

    Private Sub SelectedIndexChanged(ByVal rowIndex As Integer)
        RefreshToolBarButtonState()
    End Sub

    ''' <summary>Loads the page's list (all packages) anew.</summary>
    Private Sub LoadLocalApps(ByVal mode As LocalAppLoadMode)
        Me.DoSelectionChanged(False, True)
    End Sub

    Private Sub RefreshLocal()
        Me.DoSelectionChanged(True, True)
    End Sub

    Private Sub ReloadAppList(ByVal isRefresh As Boolean, ByVal isClear As Boolean)
        Me.DoSelectionChanged(isRefresh, isClear)
    End Sub

    Private Sub RefreshView(ByVal mode As RefreshMode)
        Me.DoSelectionChanged(False, True)
    End Sub

    ''' <summary>A phone that is not activated takes no installs; the state line tells it.</summary>
    Private Sub RefreshAppsDeviceUnActivate(ByVal unactivated As Boolean)
        Me.ChangeInstallEnable(Not unactivated AndAlso mDevice IsNot Nothing)
        Me.ShowStateMessage(unactivated, Language.GetString("LocalApp.DeviceUnActivated"))
    End Sub

    Private Sub ShowError(ByVal isVisible As Boolean, ByVal strMsg As String)
        Me.ShowInfoException(isVisible, strMsg)
    End Sub

    ''' <summary>The import panel stands alone while the page holds no package; otherwise the list is shown.</summary>
    Private Sub RefreshLocalImportState()
        Dim packages As List(Of PackageInfo) = Nothing
        If ReaderOfProgram() IsNot Nothing Then
            packages = Me.GetPackages()
        End If
        If packages Is Nothing OrElse packages.Count = 0 Then
            Me.AdjustTableHeight(AdjustImportControlState.Only)
        Else
            Me.AdjustTableHeight(AdjustImportControlState.Hide)
        End If
    End Sub

    ''' <summary>The view buttons: large icons (largeIcon) or the list.</summary>
    Private Sub SetViewList(ByVal largeIcon As Boolean)
        Me.btnViewLargeIcon.Checked = largeIcon
        Me.btnViewList.Checked = Not largeIcon
    End Sub

    ''' <summary>The favourite style (SetViewInMyFavouriteStyle), and the list loaded again at once when reload is set.</summary>
    Public Sub SetViewInMyFavouriteStyle(ByVal value As Boolean, ByVal reload As Boolean)
        Me.SetViewInMyFavouriteStyle(value)
        If reload AndAlso Me.InitCompleted Then
            Me.DoSelectionChanged(False, False)
        End If
    End Sub

    Private Sub SetButtonEnable(ByVal btn As tbButton, ByVal isEnabled As Boolean)
        btn.Enabled = isEnabled
    End Sub

    ''' <summary>The page's list has loaded: the waiting timer stops and the loading mark goes.</summary>
    Private Sub mEndingTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        If Not mIsLoaded OrElse Me.IsDisposed OrElse Not Me.IsHandleCreated Then
            Return
        End If
        mEndingTimer.Enabled = False
        Me.BeginInvoke(New MethodInvoker(Sub() Me.pnlLoading.Visible = False))
    End Sub

    Private Sub SetAppFilterPanel(ByVal visible As Boolean)
        Me.pnlFilter.Visible = visible
    End Sub

    ''' <summary>The page's controls usable or held while a job of the page runs.</summary>
    Private Sub SetControlsEnableStatus(ByVal enabled As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New SetStateCallback(AddressOf SetControlsEnableStatus), enabled)
            Return
        End If
        Me.btnAddApp.Enabled = enabled
        Me.btnDelete.Enabled = enabled
        Me.btnRefresh.Enabled = enabled
        Me.btnImportiTunes.Enabled = enabled
        Me.btnImportFile.Enabled = enabled
        Me.btnImportFolder.Enabled = enabled
        Me.btnInstall.Enabled = enabled AndAlso mDevice IsNot Nothing
    End Sub

    Private Sub SetReadButtonEnableStatus(ByVal enabled As Boolean)
        Me.SetRefreshButtonEnable(enabled)
    End Sub

    Private Sub SetAddButtonEnabled(ByVal enabled As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New SetStateCallback(AddressOf SetAddButtonEnabled), enabled)
            Return
        End If
        Me.btnAddApp.Enabled = enabled
    End Sub

    ''' <summary>Adds the packages (.ipa) of the folder and its subfolders to the program's packages; the number added.</summary>
    Private Function AddInstallFiles(ByVal folder As String) As Integer
        If String.IsNullOrEmpty(folder) OrElse Not IO.Directory.Exists(folder) OrElse ReaderOfProgram() Is Nothing Then
            Return 0
        End If
        Dim files As New List(Of String)(IO.Directory.GetFiles(folder, "*.ipa", IO.SearchOption.AllDirectories))
        If files.Count > 0 Then
            ReaderOfProgram().AddPackage(files)
        End If
        Return files.Count
    End Function

    ''' <summary>Asks for a folder; False when the dialog is cancelled.</summary>
    Private Function ShowFolderBrowserDialog(ByRef folder As String) As Boolean
        Using dialog As New FolderBrowserDialog
            dialog.ShowNewFolderButton = False
            If Not String.IsNullOrEmpty(folder) Then
                dialog.SelectedPath = folder
            End If
            If dialog.ShowDialog(Me) <> DialogResult.OK Then
                Return False
            End If
            folder = dialog.SelectedPath
            Return True
        End Using
    End Function

    ''' <summary>After asking, forgets the iTunes folder the page reads and empties the list; False when the user says no.</summary>
    Private Function ConfirmClear() As Boolean
        If tbMessageBox.Show(Me, Language.GetString("LocalApp.ClearConfirm"), Language.GetString("c.common.tip"), MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then
            Return False
        End If
        IniSetting.SetiTunesFolder("")
        Me.ClearAppList()
        Return True
    End Function

    Private Function GetRowByIdentifier(ByVal identifier As String) As DataGridViewRow
        Return TryCast(Me.GetPackageByIdentifer(identifier), DataGridViewRow)
    End Function

    ''' <summary>The authorize helper of the phone, its start and end joined to the page's repair state.</summary>
    Private Sub InitAuthorizeHelper(ByVal wire As Boolean)
        If mDevice Is Nothing Then
            Return
        End If
        mAuthorizeHelper = Welmero.Device.AuthorizeHelper.GetInstance(mDevice)
        If wire Then
            RemoveHandler mAuthorizeHelper.AuthorizeStart, AddressOf OnAuthorizeStart
            RemoveHandler mAuthorizeHelper.AuthorizeCompleted, AddressOf OnAuthorizeCompleted
            AddHandler mAuthorizeHelper.AuthorizeStart, AddressOf OnAuthorizeStart
            AddHandler mAuthorizeHelper.AuthorizeCompleted, AddressOf OnAuthorizeCompleted
        End If
    End Sub

End Class
End Namespace
