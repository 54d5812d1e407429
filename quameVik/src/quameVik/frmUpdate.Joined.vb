Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmUpdate

    ''' <summary>The language keys of the update page's texts (and the name of its status column).</summary>
    Private NotInheritable Class FormRes
        Public Const col_Status As String = "col_Status"
        Public Const update_authing As String = "update_authing"
        Public Const update_download_failed As String = "update_download_failed"
        Public Const update_downloading As String = "update_downloading"
        Public Const update_failure As String = "update_failure"
        Public Const update_file_Disk_error As String = "update_file_Disk_error"
        Public Const update_file_conflict As String = "update_file_conflict"
        Public Const update_file_fail_default As String = "update_file_fail_default"
        Public Const update_file_md5_fail As String = "update_file_md5_fail"
        Public Const update_file_unsafe As String = "update_file_unsafe"
        Public Const update_folders_fail As String = "update_folders_fail"
        Public Const update_install As String = "update_install"
        Public Const update_installing As String = "update_installing"
        Public Const update_ready_install As String = "update_ready_install"
        Public Const update_retry_install As String = "update_retry_install"
        Public Const update_status_cancel As String = "update_status_cancel"
        Public Const update_storage_space As String = "update_storage_space"
        Public Const update_success As String = "update_success"
        Public Const update_waiting As String = "update_waiting"
    End Class

    ''' <summary>The other version's guard for the install events (answers as the program's guard does).</summary>
    Private NotInheritable Class SimpleId
        Public Const MC_E050 As Integer = &HE050

        Public Shared Function [Is](ByVal id As Integer) As Boolean
            Return ResourceStrings.StringLookup.dnh(id)
        End Function
    End Class

    Private Delegate Sub ClearAndSetRowDataCallBack(ByVal dict As Dictionary(Of String, UpdatePackageInfo), ByVal isClear As Boolean)
    Private Delegate Sub UpdateRowStatusCallBack(ByVal app As UpdatePackageInfo)

    ' The columns of the update list: the app (icon, name) and its download / install status.
    Private Const TBLCOL_INFORMATION As String = "col_Name"
    Private Const COL_DOWNLOAD As String = FormRes.col_Status

    Private RunInChina As Boolean
    Private m_IsDeviceUpdate As Boolean
    Private m_IsLoaded As Boolean
    Private m_FormApp As frmApp

    ''' <summary>
    ''' The update page of the app screen: the local packages' updates, or (isDeviceUpdate) those of
    ''' the phone's apps; its Name is its node key on the app screen.
    ''' </summary>
    Friend Sub New(ByVal application As IApplication, ByVal formApp As frmApp, ByVal device As Welmero.Device.iPhoneDevice, ByVal name As String, ByVal isDeviceUpdate As Boolean)
        MyBase.New(application, device)
        InitializeComponent()
        m_FormApp = formApp
        m_IsDeviceUpdate = isDeviceUpdate
        Me.Name = name
    End Sub

    ''' <summary>The window: the list is loaded on the load timer's first tick.</summary>
    Private Sub InitWindow()
        Me.tmrLoad.Interval = 100
        Me.tmrLoad.Enabled = True
    End Sub

    ''' <summary>The look of the update list (rows tall enough for the icon, the row menu).</summary>
    Private Sub InitGridView()
        With Me.BinDgv
            .RowTemplate.Height = 58
            .tbShowNoData = True
            .AllowDrop = False
            .ContextMenuStrip = Me.menuUpdate
        End With
    End Sub

    ''' <summary>The columns of the update list: the app, its versions and its status (download, install).</summary>
    Private Sub InitListView()
        With Me.BinDgv
            .SuspendLayout()
            .Columns.Clear()
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumnEx), "col_Name", Language.GetString("update_program_name"), 230, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "col_CurrentVersion", Language.GetString("update_current_version"), 90, True, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "col_NewVersion", Language.GetString("update_new_version"), 90, True, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewProgressColumn), FormRes.col_Status, "", 240, True, True, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .ResumeLayout()
        End With
    End Sub

    ''' <summary>Reads the phone's apps and the updates (the first time both; later only the statuses).</summary>
    Private Sub ExecuteBackgroundWorkers(ByVal first As Boolean)
        If first AndAlso Not Me.bgwGetDeviceApp.IsBusy Then
            Me.bgwGetDeviceApp.RunWorkerAsync()
        End If
        If Not Me.bgwUpdateAll.IsBusy Then
            Me.bgwUpdateAll.RunWorkerAsync()
        End If
        m_IsLoaded = True
    End Sub

    ''' <summary>The row of the update with the identifier (and, where given, the version and store item id).</summary>
    Private Function GetAppRow(ByVal identifier As String, ByVal version As String, ByVal itemId As Object) As tbDataGridViewRow
        For Each row As DataGridViewRow In Me.BinDgv.Rows
            Dim package As PackageInfo = TryCast(row.Tag, PackageInfo)
            If package Is Nothing OrElse String.Compare(package.Identifier, identifier, True) <> 0 Then
                Continue For
            End If
            If Not String.IsNullOrEmpty(version) AndAlso String.Compare(package.Version, version, True) <> 0 Then
                Continue For
            End If
            Dim item As String = CStr(itemId & "")
            If item <> "" AndAlso item <> "-1" AndAlso Not String.IsNullOrEmpty(package.ItemId) AndAlso package.ItemId <> item Then
                Continue For
            End If
            Return TryCast(row, tbDataGridViewRow)
        Next
        Return Nothing
    End Function

    ''' <summary>The updates the list shows now.</summary>
    Private Function GetVisibleUpdateCount() As Integer
        Dim count As Integer = 0
        For Each row As DataGridViewRow In Me.BinDgv.Rows
            If row.Visible Then
                count += 1
            End If
        Next
        Return count
    End Function

    ''' <summary>Lays the list out again after rows were shown or hidden (an empty list shows its no-data mark).</summary>
    Private Sub ResizeUpdateControl()
        Me.BinDgv.tbShowNoData = (GetVisibleUpdateCount() = 0)
        Me.BinDgv.PerformLayout()
        Me.BinDgv.Invalidate()
    End Sub

    ''' <summary>Shows the number of updates on the page's node of the app screen; -1 counts the rows shown.</summary>
    Private Sub SetUpdateCount(ByVal count As Integer)
        If count < 0 Then
            count = GetVisibleUpdateCount()
        End If
        If m_FormApp Is Nothing OrElse m_FormApp.tvwApp Is Nothing Then
            Return
        End If
        Dim node As tbTreeNode = m_FormApp.tvwApp.Nodes(Me.Name)
        If node IsNot Nothing Then
            node.NodeNumber = count
        End If
    End Sub

    ''' <summary>The first button's icon of a row whose update is the not-cracked one.</summary>
    Private Function GetNoCraked() As Image
        Return My.Resources.dgv_uncraked
    End Function

    ''' <summary>The icon of the uninstall button of a row.</summary>
    Private Function GetUninstallImages() As Image
        Return My.Resources.dgv_4_delete
    End Function

    ''' <summary>The icon of a row's third button, the update action.</summary>
    Private Function GetActionImages() As Image
        Return My.Resources.dgv_update
    End Function

End Class
End Namespace
