' Keeps the local software-update grid in step with download and install progress, and exposes the
' form as an IPluginCheckLocalSoftUpdate plugin. The public UpdateInstallStatus finds the row by
' package identifier through FindRow, and the private overload then sets that row's operation
' button and progress cell for the given status. A successful download removes both the row and
' its mApps entry, then recounts the remaining package rows and raises UpdateLoalSoftUpdateCount.
' The plugin members pass straight through to LoadLocalSoftUpdate, LoadList or the
' HasUpdateLocalSoftUpdate event.
Imports PkgInstaller
Imports Welmero.Components
Imports Welmero.CoreFoundation
Namespace Welmero.AppUnion
Partial Public Class LocalSoftUpdateForm
    Inherits tbBaseGuiForm
    Implements IPluginCheckLocalSoftUpdate

    ''' <summary>
    ''' Grid whose rows carry "identifier", "operation" and "progress" cells; every lookup and the
    ''' count scan its Rows.
    ''' </summary>
    Dim m_dataGridView As tbDataGridView
    ''' <summary>
    ''' Package entries keyed by identifier; a key is dropped once its download succeeds, after
    ''' which GetAppEntry returns a blank entry for it.
    ''' </summary>
    Private mApps As Dictionary(Of String, SoftUpdateList.AppEntry)
    ''' <summary>
    ''' Returned by the Application property; nothing in this part assigns it.
    ''' </summary>
    Private mApplication As IApplication

#Region "更新列表中安装状态"
    ' 根据安装状态来更新列表
    Private Sub UpdateInstallStatus(ByVal row As DataGridViewRow, ByVal status As Status)
        Dim cell As tbDataGridViewButtonCell
        Dim cell2 As tbDataGridViewProgressCell
        Dim identifier As String

        ' A Nothing row means FindRow found no match, so the status is ignored; statuses not
        ' handled below also leave the row unchanged.
        If row Is Nothing Then
            Return
        End If

        cell = CType(row.Cells("operation"), tbDataGridViewButtonCell)
        cell2 = CType(row.Cells("progress"), tbDataGridViewProgressCell)

        ' Busy states (Waiting, Downloading) disable the button, while cancelled, deleted and
        ' failed states enable it again.
        Select Case status
            Case Status.Waiting
                If cell.Enabled Then
                    cell.Enabled = False
                End If
                cell.tbIsShowAlayse = True
                ' 检查是否有安装结果，如果安装结果为失败，则使用安装结果覆盖“等待安装”的文字
                If cell.Value <> Language.GetString("install-failed") Then
                    cell.Value = Language.GetString("")
                End If

            Case Status.DownloadDeleted
                If Not cell.Enabled Then
                    cell.Enabled = True
                End If
                cell.tbIsShowAlayse = False
                cell.Value = Language.GetString("")
                ' 隐藏进度条
                HideProgress(cell2, False)

            Case Status.DownloadFailed
                If Not cell.Enabled Then
                    cell.Enabled = True
                End If
                cell.tbIsShowAlayse = False
                cell.Value = Language.GetString("")
                ' 下载失败
                ShowFailedText(cell2, String.Format(CStr(Language.GetString("")), ""))

            Case Status.Downloading
                If cell.Enabled Then
                    cell.Enabled = False
                End If
                cell.tbIsShowAlayse = True
                ' 下载中...
                If cell.Value & "" <> Language.GetString("") Then
                    cell.Value = Language.GetString("")
                End If

            Case Status.DownloadCancel
                If Not cell.Enabled Then
                    cell.Enabled = True
                End If
                cell.tbIsShowAlayse = False
                ' 已取消
                cell.Value = Language.GetString("")
                HideProgress(cell2, False)

            Case Status.DownloadSucceed
                ' The identifier is read before the row is removed from the grid.
                identifier = CStr(row.Cells("identifier").Value)
                If mApps.ContainsKey(identifier) Then
                    mApps.Remove(identifier)
                End If
                ' Once the row is gone, later status calls for this identifier find no row and
                ' return early.
                m_dataGridView.RemoveGroupItem(CType(row, tbDataGridViewRow))
                UpdateSoftUpdateCount()

        End Select
    End Sub

    ' 更新列表中,应用包的安装状态
    Public Sub UpdateInstallStatus(ByVal filePath As String, ByVal identifier As String, ByVal status As Status)
        Dim rows As DataGridViewRow
        ' Null or empty identifiers stop here before any scan; filePath is not used.
        If String.IsNullOrEmpty(identifier) Then
            Return
        End If
        rows = FindRow(identifier)
        UpdateInstallStatus(rows, status)
    End Sub

    ' 根据应用包标识(应用包的唯一标识)来查找该应用包所在的那一行 
    Private Function FindRow(ByVal identifier As String) As DataGridViewRow
        Dim currentRow As DataGridViewRow = Nothing
        Try
            ' Linear scan that stops at the first matching row; any exception during the scan is
            ' swallowed, and the result stays Nothing unless a match was already found.
            For Each targetRow As DataGridViewRow In m_dataGridView.Rows
                If targetRow.Cells("identifier").Value = identifier Then
                    currentRow = targetRow
                    Exit For
                End If
            Next
        Catch exception As Exception
        End Try
        Return currentRow
    End Function

    Private Sub UpdateSoftUpdateCount()
        Dim count As Integer = 0
        For index As Integer = 0 To m_dataGridView.Rows.Count - 1
            ' Only rows with a non-empty identifier that are not group rows are counted. For
            ' example, one group header and two package rows give a count of 2.
            If m_dataGridView.Rows(index).Cells("identifier").Value <> "" Then
                If Not IsGroupRow(CType(m_dataGridView.Rows(index), tbDataGridViewRow)) Then
                    count += 1
                End If
            End If
        Next
        ' Listeners receive the new total after every successful download.
        RaiseEvent UpdateLoalSoftUpdateCount(Me, count)
    End Sub
#End Region

    Public ReadOnly Property Application As IApplication Implements IPluginCheckLocalSoftUpdate.Application
        Get
            Return mApplication
        End Get
    End Property

    Public ReadOnly Property PluginName As String Implements IPluginCheckLocalSoftUpdate.Name
        Get
            ' Fixed name returned for the plugin interface's Name.
            Return "LocalSoftUpdate"
        End Get
    End Property

    Public Sub CheckLocalSoftUpdate() Implements IPluginCheckLocalSoftUpdate.CheckLocalSoftUpdate
        LoadLocalSoftUpdate()
    End Sub

    Public Sub HasLocalSoftUpdate(ByVal dictUpdateSoft As Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara))) Implements IPluginCheckLocalSoftUpdate.HasLocalSoftUpdate
        RaiseEvent HasUpdateLocalSoftUpdate(Me, dictUpdateSoft)
    End Sub

    Public Sub LoadUpdateSoft(ByVal dictUpdateSoft As Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara))) Implements IPluginCheckLocalSoftUpdate.LoadUpdateSoft
        LoadList(dictUpdateSoft)
        ' 加列表
    End Sub

    ''' <summary>
    ''' Never returns Nothing: a blank or unknown identifier yields a newly created, empty AppEntry.
    ''' </summary>
    Private Function GetAppEntry(ByVal rowData As Components.tbDataGridViewRow) As SoftUpdateList.AppEntry
        Dim lookup As SoftUpdateList.AppEntry
        Dim identifier As String
        lookup = New SoftUpdateList.AppEntry
        identifier = CStr(rowData.Cells("identifier").Value)
        If String.IsNullOrEmpty(identifier) Then
            Return lookup
        End If
        If mApps.ContainsKey(identifier) Then
            lookup = mApps(identifier)
        End If
        Return lookup
    End Function

End Class
End Namespace
