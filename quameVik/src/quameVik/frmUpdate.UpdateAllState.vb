' Keeps the update form's "update all" state in step with the grid, the main app form and a
' desktop shortcut. When a background worker returns the device's installed packages, rows that
' finished downloading are checked against it and their progress cells are switched to a
' one-button display. The count shown on the app form is the number of updates minus the ignored
' ones, and isIngore decides which function key receives it. Rows are found by identifier and
' version, and the local package store is searched for a matching package file. UI-changing
' methods re-enter themselves through Invoke when called off the UI thread.
Imports Welmero.CoreFoundation
Imports System.IO
Imports System.ComponentModel
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmUpdate
    Inherits quameVik.frmDeviceBase


#Region "Feilds"
    ''' <summary>
    ''' SetAllUpdateCount returns early when this yields Nothing, so no count is sent until the app
    ''' form is set.
    ''' </summary>
    Private ReadOnly Property frmApp As frmApp
        Get
            Return m_FormApp
        End Get
    End Property
    Private ReadOnly Property dgall As tbDataGridViewEx
        Get
            Return BinDgv
        End Get
    End Property

    ''' <summary>
    ''' Re-evaluated on every access through UpdatesDict(), so default counts always reflect its
    ''' current contents.
    ''' </summary>
    Private ReadOnly Property dicAllUpdates As Dictionary(Of String, UpdatePackageInfo)
        Get
            Return UpdatesDict()
        End Get
    End Property
    Private ReadOnly Property lstIgnorePako As List(Of UpdatePackageInfo)
        Get
            Return IgnoredList()
        End Get
    End Property
    ''' <summary>
    ''' When True, counts go to FunctionKey.updateall and the desktop shortcut is updated; when
    ''' False, counts go to refresh_update and the shortcut is left alone.
    ''' </summary>
    Private isIngore As Boolean

    Private ReadOnly Property IgnoreDevice As String
        Get
            Return IgnoreDeviceId()
        End Get
    End Property
#End Region

#Region "Worker"

    ''' <summary>
    ''' 刷新所有被安装的列表状态
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub workerUpdateAllDownloadStatus_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
#If Not Debug Then
        Try
#End If
            ' Reading e.Result throws if the worker ended with an error; only non-Debug builds
            ' wrap this in the Try that logs it.
            Dim result As Dictionary(Of String, FileSharingPackageInfo) = CType(e.Result, Dictionary(Of String, FileSharingPackageInfo))
            ' A null or empty result leaves every row and the count unchanged.
            If result Is Nothing OrElse result.Count = 0 Then Return
            If mInstallHelper Is Nothing Then InitInstallHelper()

            ' Only non-group rows whose Download cell Tag equals DownloadSucceed are collected;
            ' other rows are not touched.
            Dim lstDownloadedPako As New List(Of tbDataGridViewRow)
            For Each row As tbDataGridViewRow In dgall.Rows
                If row.isGroup Then Continue For
                If CType(row.Cells("Download"), tbDataGridViewProgressCellEx).Tag = DownloadStatus.DownloadSucceed Then
                    lstDownloadedPako.Add(row)
                End If
            Next
            For i = lstDownloadedPako.Count - 1 To 0 Step -1
                ' Stays empty when the package is not installed, so the cell text is cleared
                ' instead of keeping an old message.
                Dim InstalledVerDesc As String = String.Empty
                Dim newVer As PackageInfo = CType(lstDownloadedPako(i).Tag, PackageInfo)
                Dim isInstalled As Boolean = iPhoneDeviceHelper.CheckPackageIsInstalled(newVer, result)
                If isInstalled Then
                    InstalledVerDesc = Language.GetString("pako_has_installed")
                End If
                Dim ps = CType(lstDownloadedPako(i).Cells("Download"), tbDataGridViewProgressCellEx)
                ps.tbButtonVisible = True
                ps.Visible = False
                ps.tbProgressStyle = ProgressStyle.OneButton
                ps.tbText = InstalledVerDesc
            Next
            SetAllUpdateCount(lstDownloadedPako)
            lstDownloadedPako = Nothing
#If Not Debug Then
        Catch ex As Exception
            LogHelper.Trace(ex.ToString())
        End Try
#End If
    End Sub

#End Region

#Region "UI"

    ''' <summary>
    ''' 设置升级所有的状态
    ''' </summary>
    ''' <param name="b"></param>
    ''' <remarks></remarks>
    Private Sub UpdateAllState(ByVal b As Boolean)

        ' Marshals the call to the UI thread with the same flag, then returns.
        If InvokeRequired Then
            Invoke(New StateSignal(AddressOf UpdateAllState), b)
        Else
            ' Refresh is disabled while b is True and enabled again once it is False.
            btnRefresh.Enabled = Not b
            Dim type As FunctionKey = FunctionKey.refresh_update
            If isIngore Then
                type = FunctionKey.updateall
            End If
            UpdateButtonState(b)
            ' The count is only recalculated when b is False. A disconnected device uses the
            ' default from the update dictionary minus the ignored list. A connected device uses
            ' the database ignore list and also updates the desktop shortcut.
            If b = False Then
                If IsDeviceDisconnected() Then
                    SetAllUpdateCount()
                Else
                    Dim count As Integer = GetIgnoreCount()
                    SetAllUpdateCount(count)
                    SetDesktopShutcut(count)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' 设置全局布局 
    ''' </summary>
    ''' <param name="b">设置不使用全局更新列，不要用双true提示用户</param>
    ''' <remarks></remarks>
    Private Sub SetGlobalLayout(ByVal b As Boolean)
        ' Marshals to the UI thread with the same flag before changing the panel.
        If Me.InvokeRequired Then
            Me.Invoke(New DataGridView_SetGlobeColumnTop(AddressOf SetGlobalLayout), b)
        Else
            ' Suspending layout lets both column changes apply in a single layout pass.
            Me.tpnlContent.SuspendLayout()
            ' True gives column 1 the full 100 percent width and collapses column 0; False does
            ' the reverse. The width checks skip the change when the layout is already in place.
            If b = True Then
                If tpnlContent.ColumnStyles(1).Width <> 100 Then
                    Me.tpnlContent.ColumnStyles(0).SizeType = SizeType.Percent
                    Me.tpnlContent.ColumnStyles(0).Width = 0
                    Me.tpnlContent.ColumnStyles(1).SizeType = SizeType.Percent
                    Me.tpnlContent.ColumnStyles(1).Width = 100
                End If
            Else
                If tpnlContent.ColumnStyles(0).Width <> 100 Then
                    Me.tpnlContent.ColumnStyles(0).SizeType = SizeType.Percent
                    Me.tpnlContent.ColumnStyles(0).Width = 100
                    Me.tpnlContent.ColumnStyles(1).SizeType = SizeType.Percent
                    Me.tpnlContent.ColumnStyles(1).Width = 0
                End If
            End If
            Me.tpnlContent.ResumeLayout()
        End If

    End Sub
    ''' <summary>
    ''' 刷新忽略更新和更新所有的数量提示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RefreshIgnores()
        ' The button caption shows how many packages are in the ignored list, for example "(3)".
        Me.btnIngore.Text = String.Format(Language.GetString("frmUpdate_ignores") & "({0})", lstIgnorePako.Count)
        SetAllUpdateCount()
    End Sub

    ''' <summary>
    ''' 设置所有的升级的数量
    ''' </summary>
    ''' <param name="count"></param>
    ''' <remarks></remarks>
    Private Sub SetAllUpdateCount(Optional ByVal count As Integer = -1)
        ' A count of -1 means "derive it": with 12 updates and 3 ignored, the value sent is 9.
        Dim type As FunctionKey = FunctionKey.refresh_update
        If isIngore Then
            type = FunctionKey.updateall
        End If
        ' Returns before any count is derived when there is no app form.
        If frmApp Is Nothing Then Return
        If count = -1 Then
            count = dicAllUpdates.Count - lstIgnorePako.Count
        End If
        frmApp.UpdateButtonCount(type, count)
    End Sub


    ''' <summary>
    ''' Acts only when isIngore is True and uses the same -1 default, so 12 updates with 3 ignored
    ''' sets the shortcut to 9.
    ''' </summary>
    Private Sub SetDesktopShutcut(Optional ByVal Num As Integer = -1)
        If isIngore Then
            If Num = -1 Then
                Num = dicAllUpdates.Count - lstIgnorePako.Count
            End If
            DesktopLink.ModifyShutcut(Num)
        End If

    End Sub

#End Region

#Region "被安装的列表"
    ''' <summary>
    ''' 查找
    ''' </summary>
    ''' <param name="identifier">包名</param>
    ''' <param name="ver">版本号</param>
    ''' <param name="verCheckCode">版本校验码</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FindDataGridViewRow(ByVal identifier As String, Optional ByVal ver As String = "", Optional ByVal verCheckCode As Integer = -1) As tbDataGridViewRow
        Dim drNew As tbDataGridViewRow = Nothing
        ' An empty identifier returns Nothing without scanning the grid.
        If identifier.Length = 0 Then Return drNew
        For Each dr As tbDataGridViewRow In dgall.Rows
            If dr.isGroup Then Continue For
            If dr.Tag Is Nothing Then Continue For

            Dim packageInfo As UpdatePackageInfo = CType(dr.Tag, UpdatePackageInfo)
            ' The identifier comparison ignores case.
            If String.Compare(packageInfo.Identifier, identifier, True) <> 0 Then Continue For

            ' Rules are tried in order: with no version and a check code below 1, the first
            ' identifier match wins. Next comes a positive check code match, then a
            ' case-insensitive match on Version or WelmeroVersion.
            If ver.Length = 0 AndAlso verCheckCode < 1 Then
                Return dr
            End If

            If verCheckCode > 0 AndAlso packageInfo.GetVerCheckCode = verCheckCode Then
                Return dr
            End If

            ' With no version given, a row whose positive check code did not match is skipped and
            ' the search goes on.
            If ver.Length <= 0 Then Continue For
            If String.Compare(packageInfo.Version, ver, True) = 0 Then Return dr
            If packageInfo.SoftUpdatePara IsNot Nothing AndAlso String.Compare(packageInfo.SoftUpdatePara.WelmeroVersion, ver, True) = 0 Then
                Return dr
            End If
        Next
        ' Nothing is returned when no row satisfies any rule.
        Return drNew

    End Function

    ''' <summary>
    ''' Builds a nine-element row value array: the first slot is False and the other eight are empty
    ''' strings.
    ''' </summary>
    Private Function GetTableValues() As Object()
        Dim objvalues(8) As Object
        objvalues(0) = False
        objvalues(1) = ""
        objvalues(2) = ""
        objvalues(3) = ""
        objvalues(4) = ""
        objvalues(5) = ""
        objvalues(6) = ""
        objvalues(7) = ""
        objvalues(8) = ""
        Return objvalues
    End Function


    ''' <summary>
    ''' Counts the updates whose identifier is not in the database ignore list for IgnoreDevice. The
    ''' List.Contains match is case-sensitive. If an exception occurs, control leaves the Catch and
    ''' the function returns Integer's default of 0.
    ''' </summary>
    Private Function GetIgnoreCount() As Integer
        Try
            Dim lstIgnoresStr As List(Of String) = AppDeviceDB.GetInstance().Get_Ignore_Package_Info(IgnoreDevice)
            Dim nums As Integer = 0
            For Each pako In dicAllUpdates.Values
                If lstIgnoresStr.Contains(pako.Identifier) Then Continue For
                nums += 1
            Next
            lstIgnoresStr.Clear()
            lstIgnoresStr = Nothing
            Return nums
        Catch ex As Exception

        End Try
    End Function

#End Region

#Region "从所有包中检查是否已阅读,返回升级包"

    ''' <summary>
    ''' Returns the first local package whose trimmed, lower-cased identifier matches and whose file
    ''' exists. Returns Nothing when there is no reader, no package list or no device.
    ''' </summary>
    Private Function CheckiPhonePakoIsUpdated(ByVal newPakoIdentifier As String, ByVal downloadedVer As String) As PackageInfo
        Dim appPakoReader As IApplePackageReader = Welmero.Components.tbPlugins.PackageReader
        If appPakoReader Is Nothing OrElse appPakoReader.Packages(False) Is Nothing Then Return Nothing
        If mDevice Is Nothing Then Return Nothing
        Dim allpakosInPC As List(Of PackageInfo) = appPakoReader.Packages(False)
        Dim downloadedPako As PackageInfo = Nothing
        For Each p In allpakosInPC
            If p.Identifier.ToLower().Trim() <> newPakoIdentifier.ToLower.Trim() Then
                Continue For
            End If
            ' On a jailbroken device, or for a package marked Cracked, the crack state is not
            ' checked further. Otherwise only packages marked UnCracked continue.
            If Not (mDevice.Jailbreaked OrElse p.CrackedInfo = CrakedInfo.Cracked) Then
                If p.CrackedInfo <> CrakedInfo.UnCracked Then
                    Continue For
                End If
            End If
            ' A candidate is skipped whenever Common.CompareVer(downloadedVer, p.Version, 4)
            ' returns a positive value.
            Dim verCheck As Integer = Common.CompareVer(downloadedVer, p.Version, 4)
            If verCheck > 0 Then
                Continue For
            End If
            ' A listed package whose file is no longer on disk is ignored, so the search moves on
            ' to the next candidate.
            If Not IO.File.Exists(p.PackagePath) Then
                Continue For
            End If
            downloadedPako = p
            Exit For
        Next
        Return downloadedPako
    End Function

    ''' <summary>
    ''' Works like the two-argument overload but does not require a device. The crack filter depends
    ''' on WindowsVer instead of the device.
    ''' </summary>
    Private Function CheckiPhonePakoIsUpdated(ByVal newPakoIdentifier As String, ByVal downloadedVer As String, ByVal WindowsVer As String) As PackageInfo
        Dim downloadedPako As PackageInfo = Nothing
        Dim appPakoReader As IApplePackageReader = Welmero.Components.tbPlugins.PackageReader

        If appPakoReader Is Nothing OrElse appPakoReader.Packages(False) Is Nothing Then Return downloadedPako
        Dim allpakosInPC As List(Of PackageInfo) = appPakoReader.Packages(False)
        Dim vercheck As Integer = 0
        For Each p In allpakosInPC
            If p.Identifier.ToLower.Trim() <> newPakoIdentifier.ToLower.Trim() Then Continue For
            '设备上下载的未注入过的插件
            If WindowsVer.ToLower().StartsWith("i-") Then
                If p.CrackedInfo = CrakedInfo.Cracked Then
                    Continue For
                End If

            Else 'windows插件指定获取完全匹配的
                If p.CrackedInfo <> CrakedInfo.Cracked Then
                    Continue For
                End If
            End If
            ' Uses the same positive-result skip rule, followed by the file-existence check; the
            ' first package that passes both is returned.
            vercheck = Common.CompareVer(downloadedVer, p.Version, 4)
            If vercheck > 0 Then
                Continue For
            End If

            If Not IO.File.Exists(p.PackagePath) Then
                Continue For
            End If
            downloadedPako = p
            Exit For
        Next
        Return downloadedPako
    End Function


#End Region

End Class
End Namespace
