' Fills the local-network software update grid and handles its operation button. LoadList runs on
' the UI thread, clears the grid and the identifier-to-row map, sorts the incoming packages by
' whether their first update entry comes from the seller, and calls InsertRow for seller packages
' before the others. It also queues icon URLs for packages not found in _dictPackage. InsertRow
' adds at most one row per identifier and records it in _dict, which rowExist reads to spot
' repeats. A mouse-down on a selected operation cell either starts the install for a package's
' single update entry or opens a context menu whose items hand the chosen entry and its row to
' menuItem_Click.
Imports Welmero.Components
Imports System.Web
Imports Welmero.CoreFoundation
Imports Welmero.CoreFoundation.AsyncTask
Imports Welmero.AppUnion.SoftUpdateHelper
Imports Welmero.CoreFoundation.Language
Imports Welmero.Util
Imports Welmero.CoreFoundation.Util
Imports System.Text
Imports Welmero.CoreFoundation.Signal
Imports Welmero.CoreFoundation.IO
Imports Welmero.CoreFoundation.Analytics
Imports Welmero.CoreFoundation.Crypto
Imports Welmero.CoreFoundation.Net
Imports Welmero.Util.NetUtil

Namespace Welmero.AppUnion
    Partial Public Class LocalSoftUpdateForm
        Inherits tbBaseGuiForm
        Implements IPluginCheckLocalSoftUpdate

#Region "private field"

#Region "局域网软件升级"
        Private _dgv As tbDataGridView
        ''' <summary>
        ''' Serializes InsertRow calls coming from different threads.
        ''' </summary>
        Private _lock As Object
        ''' <summary>
        ''' Icon URLs still to fetch, keyed by package identifier; LoadList fills it for packages
        ''' missing from _dictPackage and does not clear it.
        ''' </summary>
        Private _dictImageDownLoading As Dictionary(Of String, String)
        ''' <summary>
        ''' Packages already present, keyed by identifier; a hit lets InsertRow reuse the stored
        ''' name, icon and version.
        ''' </summary>
        Private _dictPackage As Dictionary(Of String, PackageInfo)
        ''' <summary>
        ''' Set only when the current load holds at least one seller entry; InsertRow then adds rows
        ''' under group headers instead of plain rows.
        ''' </summary>
        Private _isAddGroup As Boolean
        Private _menuDowngrade As ContextMenuStrip
        ''' <summary>
        ''' One entry per grid row, keyed by package identifier; keys must stay unique because
        ''' InsertRow adds with Dictionary.Add, which throws on a duplicate.
        ''' </summary>
        Private _dict As Dictionary(Of String, LocalSoftRowInfo)
        Private _application As IApplication
#End Region

#End Region

#Region "局域网软件升级"

        ''' <summary>
        ''' Adds a grid row for one package unless its identifier already has one; m_exist reports
        ''' whether the package was found in _dictPackage.
        ''' </summary>
        Private Function InsertRow(ByVal e As FileSharingPackageInfo, ByVal lstPara As List(Of CoreFoundation.SoftUpdatePara), ByRef m_exist As Boolean) As Boolean Implements IPluginCheckLocalSoftUpdate.InsertRow
            SyncLock _lock
                Try
                    ' Off the UI thread the call is re-queued asynchronously and True comes back
                    ' at once, so the caller's m_exist keeps whatever value it already had.
                    If Me.InvokeRequired Then
                        Me.BeginInvoke(New InsertRow_S1(AddressOf InsertRow), New Object() {e, lstPara, m_exist})
                        Return True
                    End If
                    If e Is Nothing Then
                        Return False
                    End If

                    Dim b As Boolean = IniSetting.GetCheckLocalAppUpdateNoIncludeiTunesFolder()

                    Dim packageInfo As PackageInfo = Nothing
                    If _dictPackage.ContainsKey(e.Identifier) Then
                        packageInfo = _dictPackage(e.Identifier)
                    End If

                    ' m_exist becomes True only on a _dictPackage hit; LoadList uses a False
                    ' result to queue the package's icon download.
                    m_exist = False
                    If (Not packageInfo Is Nothing) Then
                        If packageInfo.Name.Length > 0 Then
                            e.Name = packageInfo.Name
                        End If
                        e.AppIconOriginal = packageInfo.AppIconOriginal
                        e.AppIconUrl = packageInfo.AppIconUrl
                        m_exist = True
                    End If

                    Dim currVesion As String = ""
                    If Not packageInfo Is Nothing Then
                        currVesion = packageInfo.Version
                    End If

                    ' The format takes the offered version first and the installed one second;
                    ' with no installed package the second slot is an empty string.
                    Dim versionStr = String.Format(Language.GetString(132364), e.Version, currVesion)

                    Dim existRow As tbDataGridViewRow = Nothing
                    Dim iconImage As Image = e.AppIcon
                    If (iconImage Is Nothing) Then
                        iconImage = My.Resources.download_software_40
                    End If
                    ' An identifier that already has a row is left untouched, so a repeated
                    ' package neither adds a second row nor refreshes the existing one.
                    If Not rowExist(e.Identifier, existRow) Then
                        If _isAddGroup Then
                            Dim groupKey As String = Language.GetString(132370)
                            ' Rows go under the seller group when the first update entry is marked
                            ' as from the seller, and under the default group otherwise.
                            If Not (lstPara Is Nothing) AndAlso lstPara.Count > 0 AndAlso lstPara(0).IsComeFromSeller Then
                                groupKey = Language.GetString(132372)
                            End If
                            ' Cell order is icon, name with size, identifier, version text,
                            ' operation text, then -1 and an empty string; Cells(0) and Cells(1)
                            ' below depend on this order.
                            existRow = _dgv.AddGroupItem(groupKey, New Object() {iconImage, e.Name & "    " & e.FileSizeDisplay, e.Identifier, versionStr, Language.GetString(132374), -1, ""})
                        Else
                            _dgv.Rows.Insert(_dgv.Rows.Count, iconImage, e.Name & "    " & e.FileSizeDisplay, e.Identifier, versionStr, Language.GetString(132374), -1, "")
                            existRow = _dgv.Rows(_dgv.Rows.Count - 1)
                        End If
                        Dim packageCol As tbDataGridViewTextBoxCell = existRow.Cells(1)
                        packageCol.CrackedInfo = e.CrackedInfo
                        Dim iconCol As tbDataGridViewImageCell = existRow.Cells(0)
                        iconCol.tbIconShadow = True

                        ' The row is registered in _dict before the download check, so it exists
                        ' even if that check throws.
                        Dim critemTask As New LocalSoftRowInfo(existRow, e, lstPara)
                        _dict.Add(e.Identifier, critemTask)
                        ' A row whose update URL is already queued for download starts in the
                        ' Waiting state instead of showing the default operation text.
                        If ExistInDownLoadingFile(critemTask) Then
                            UpdateInstallStatus(existRow, Status.Waiting)
                        End If
                    End If
                    ' Pumps pending UI messages so the grid repaints while many rows are added one
                    ' after another.
                    System.Windows.Forms.Application.DoEvents()
                Catch ex As Exception
                End Try
                ' True is returned even after a swallowed exception; only a null package handled
                ' on the UI thread returns False.
                Return True
            End SyncLock
        End Function

        ''' <summary>
        ''' Looks the identifier up in _dict; m is set only on a hit and otherwise keeps the
        ''' caller's value.
        ''' </summary>
        Private Function rowExist(ByVal e As String, ByRef m As tbDataGridViewRow) As Boolean
            Dim isExist As Boolean = False
            If _dict.ContainsKey(e) Then
                isExist = True
                m = _dict(e).Row
            End If
            Return isExist
        End Function

        ''' <summary>
        ''' True as soon as any one of the row's update URLs is waiting in the download service; an
        ''' empty list gives False.
        ''' </summary>
        Private Function ExistInDownLoadingFile(ByVal e As LocalSoftRowInfo) As Boolean
            Dim multiThreadDownload As MultiThreadDownload = CType(_application.GetService(GetType(MultiThreadDownload)), MultiThreadDownload)
            For Each current As SoftUpdatePara In e.lstUpdatePara
                If multiThreadDownload.IsWaiting(current.SoftUpdateUrl) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Rebuilds the whole grid from the given packages.
        ''' </summary>
        Public Sub LoadList(ByVal dictUpdate As Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara))) Implements IPluginCheckLocalSoftUpdate.LoadList
            ' Invoke needs a window handle, so a form whose handle does not exist yet ignores the
            ' call.
            If Not Me.IsHandleCreated Then
                Return
            End If
            If _dgv.InvokeRequired Then
                ' Invoke blocks until the UI thread finishes, so rows exist when the caller
                ' resumes.
                _dgv.Invoke(New LoadList_S1(AddressOf LoadList), New Object() {dictUpdate})
            Else
                Try
                    ' The grid, group keys and row map are reset before the null check, so a null
                    ' or empty input leaves an empty list.
                    _hasAddGroup = False
                    _isAddGroup = False
                    _dgv.DictGroupKeys.Clear()
                    _dgv.Rows.Clear()
                    If Not _dict Is Nothing Then
                        _dict.Clear()
                    End If
                Catch ex As Exception
                End Try

                If dictUpdate Is Nothing Then
                    Return
                End If
                If dictUpdate.Count = 0 Then
                    Return
                End If
                Try
                    Dim dictFromSeller As New Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara))
                    Dim dictNotFromSeller As New Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara))
                    For Each key As FileSharingPackageInfo In dictUpdate.Keys
                        Dim listPara As List(Of SoftUpdatePara) = dictUpdate(key)
                        ' Packages with no update entries are dropped; the first entry alone
                        ' decides the seller split.
                        If listPara Is Nothing OrElse listPara.Count = 0 Then
                            Continue For
                        End If
                        Dim isComeFromSeller As Boolean = listPara(0).IsComeFromSeller
                        If isComeFromSeller Then
                            dictFromSeller.Add(key, dictUpdate(key))
                        Else
                            dictNotFromSeller.Add(key, dictUpdate(key))
                        End If
                    Next
                    ' Example: entries A from the seller, B not, and C with an empty list give
                    ' counts 1 and 1; C is skipped, grouping is switched on, and A is added before
                    ' B.
                    If dictFromSeller.Count > 0 Then
                        _isAddGroup = True
                        SoftUpdateHelper.CheckAddGroup(_dgv, Language, dictFromSeller.Count, dictNotFromSeller.Count, 0)
                    End If

                    ' Seller rows are inserted first so they come before the others in the grid.
                    For Each packageInfo As FileSharingPackageInfo In dictFromSeller.Keys
                        Dim listPara As List(Of SoftUpdatePara) = dictUpdate(packageInfo)
                        If listPara Is Nothing OrElse listPara.Count = 0 Then
                            Continue For
                        End If
                        Dim m_exist As Boolean = False
                        InsertRow(packageInfo, listPara, m_exist)
                        ' Here InsertRow runs on the UI thread and does not re-queue itself, so
                        ' m_exist is filled in; the first icon URL for an identifier is kept.
                        If Not m_exist Then
                            If Not _dictImageDownLoading.ContainsKey(packageInfo.Identifier) Then
                                _dictImageDownLoading.Add(packageInfo.Identifier, listPara(0).IconUrl)
                            End If
                        End If
                    Next
                    For Each packageInfo As FileSharingPackageInfo In dictNotFromSeller.Keys
                        Dim listPara As List(Of SoftUpdatePara) = dictUpdate(packageInfo)
                        If listPara Is Nothing OrElse listPara.Count = 0 Then
                            Continue For
                        End If
                        Dim m_exist As Boolean = False
                        InsertRow(packageInfo, listPara, m_exist)
                        If Not m_exist Then
                            If Not _dictImageDownLoading.ContainsKey(packageInfo.Identifier) Then
                                _dictImageDownLoading.Add(packageInfo.Identifier, listPara(0).IconUrl)
                            End If
                        End If
                    Next
                    ' Called only when icon URLs are waiting.
                    If _dictImageDownLoading.Count > 0 Then
                        AbortCheckIconListAsynStateTask()
                    End If
                Catch ex As Exception
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Acts only on data rows (index -1 is the header) in the operation column, and only when
        ''' that button cell is already selected.
        ''' </summary>
        Private Sub DgvMain_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
            Try
                Dim dgv As tbDataGridView = CType(sender, tbDataGridView)
                If dgv Is Nothing Then
                    Return
                End If
                If e.RowIndex = -1 Then
                    Return
                End If
                If dgv.Columns.Item("operation").Name = dgv.Columns.Item(e.ColumnIndex).Name Then
                    Dim r As DataGridViewRow = dgv.Rows(e.RowIndex)
                    Dim bcell As tbDataGridViewButtonCell = CType(r.Cells("operation"), tbDataGridViewButtonCell)
                    If bcell.Selected = False Then
                        Return
                    End If
                    OnOperationCellClick(r)
                End If
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Decides between a direct install and a choice menu, based on how many update entries the
        ''' row's package has.
        ''' </summary>
        Private Sub OnOperationCellClick(ByVal e As DataGridViewRow)
            Dim item As LocalSoftRowInfo = GetItemByRow(CType(e, tbDataGridViewRow))
            If item.lstUpdatePara Is Nothing Then
                Return
            End If
            If item.lstUpdatePara.Count = 0 Then
                Return
            End If
            ' With exactly one entry there is nothing to choose, so the install starts at once.
            If item.lstUpdatePara.Count = 1 Then
                analyInstallDownloadUrl(item.lstUpdatePara(0), e)
                Return
            End If

            ' The operation cell shows one text while the menu is built and another once it is
            ' shown.
            e.Cells("operation").Value = Language.GetString(132376)
            If _menuDowngrade Is Nothing Then
                _menuDowngrade = New ContextMenuStrip()
            End If
            ' One menu is reused across clicks; clearing it removes the previous row's items.
            _menuDowngrade.Items.Clear()
            _menuDowngrade.Items.Add(New ToolStripMenuItem(Me.Application.Language.GetString(132378)))
            _menuDowngrade.Items.Add(New ToolStripSeparator())

            Dim lstText As New List(Of String)
            For Each para As SoftUpdatePara In item.lstUpdatePara
                ' lstText is shared across every GetItemText call for this menu and is dropped
                ' afterwards.
                Dim menuItem As ToolStripItem = _menuDowngrade.Items.Add(CheckDownloadUrlHelper.GetItemText(Language, para.ShortHandType, lstText))
                ' The tag carries the update entry and its row, which menuItem_Click unpacks in
                ' that order.
                menuItem.Tag = New Object() {para, e}
                ' Removing before adding keeps exactly one Click subscription per item.
                RemoveHandler menuItem.Click, AddressOf menuItem_Click
                AddHandler menuItem.Click, AddressOf menuItem_Click
            Next
            lstText.Clear()
            lstText = Nothing

            _menuDowngrade.Show(Cursor.Position)
            e.Cells("operation").Value = Language.GetString(132380)
        End Sub

        ''' <summary>
        ''' Ignores items whose tag is not a two-element array, so only items built by
        ''' OnOperationCellClick start an install.
        ''' </summary>
        Public Sub menuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim array As Object() = CType(CType(sender, ToolStripItem).Tag, Object())
            If array Is Nothing Then
                Return
            End If
            If array.Length <> 2 Then
                Return
            End If
            analyInstallDownloadUrl(CType(array(0), SoftUpdatePara), CType(array(1), DataGridViewRow))
        End Sub

#End Region

    End Class
End Namespace
