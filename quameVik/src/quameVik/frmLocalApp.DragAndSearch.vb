' Adds dropped package files and runs a delayed background search over the local package grid.
' Dropped paths are narrowed to .ipa files or PkgInfo.plist files and handed to bgwAddFiles. On a
' timed text change, DoSearching cancels any running bgwSearch and starts it again. Its worker
' waits until bgwGetDeviceApp is idle and at least 500 ms have passed, then runs GetResultPackage
' on the UI thread. The completion handler then shows only the matching rows. GetResultPackage
' sets the shared m_blnCanSearch flag, and the completion handler reads it to choose the status
' message.
Imports System.IO
Imports System.Threading
Imports Welmero.CoreFoundation
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports PkgInstaller
Imports System.Web
Imports System.Data
Imports System.Data.SQLite


Namespace quameVik
Partial Public Class frmLocalApp
    Inherits frmDeviceBase

    Private ReadOnly Property frmApp As frmApp
        Get
            Return mFrmApp
        End Get
    End Property
    ''' <summary>
    ''' All row hiding and showing in this file goes through this grid, which is mDgvApp.
    ''' </summary>
    Private ReadOnly Property m_dgaLocal As tbDataGridViewEx
        Get
            Return mDgvApp
        End Get
    End Property
    ''' <summary>
    ''' When False, GetResultPackage keeps at most m_intPageSize matches and turns on paging if more
    ''' exist.
    ''' </summary>
    Private m_blnShowAll As Boolean
    Private m_intPageSize As Integer

    ''' <summary>
    ''' GetResultPackage sets this to True when any search text or filter is active;
    ''' bgwSearch_RunWorkerCompleted reads it to choose between a match count and an empty message.
    ''' </summary>
    Private m_blnCanSearch As Boolean

    Private Sub bgwDeleteFiles_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwDeleteFiles.RunWorkerCompleted
        ReloadSoftList(True)

        ' In install mode with packages still selected, the view switches back once the reload
        ' leaves no visible row.
        Dim lstApnInfo As List(Of PackageInfo) = GetSelectedPackages(True)
        If FunctionMappingKey = FunctionKey.InstallPackage AndAlso lstApnInfo.Count > 0 Then
            Dim blnRowVisible As Boolean = False

            Dim intRowIndex As Integer
            ' The scan stops at the first visible row it finds, so scanning from the end only
            ' changes how soon the loop exits.
            For intRowIndex = m_dgaLocal.Rows.Count - 1 To 0 Step -1
                If m_dgaLocal.Rows(intRowIndex).Visible Then
                    blnRowVisible = True
                    Exit For
                End If
            Next intRowIndex
            If Not blnRowVisible Then
                UserControlSwitchBack(False, False)
            End If
        End If

        frmApp.mIsOldAppNeedReload = True
    End Sub


    Private Sub m_dgaApp_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)

        ' A drop is refused while files are still being added or in SaveIpaPackage mode; data
        ' without a file list leaves the effect unchanged.
        If Not Me.bgwAddFiles.IsBusy AndAlso FunctionMappingKey <> FunctionKey.SaveIpaPackage Then

            If e.Data.GetDataPresent(DataFormats.FileDrop, False) = True Then
                e.Effect = DragDropEffects.All
            End If

        Else
            e.Effect = DragDropEffects.None

        End If
    End Sub

    Private Sub m_dgaApp_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim lstPaths As String()

        If e.Data.GetData(DataFormats.FileDrop).GetType Is GetType(String()) Then
            lstPaths = CType(e.Data.GetData(DataFormats.FileDrop), String())

        Else
            MessageBox.Show(Me, Language.GetString("main_drag_file_error_tip"), Language.GetString("text_notice"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Unsupported files are removed here, so a drop made only of other files gets the same
        ' error tip as a bad format.
        lstPaths = TrimDragPaths(lstPaths)

        If lstPaths.Length = 0 Then
            MessageBox.Show(Me, Language.GetString("main_drag_file_error_tip"), Language.GetString("text_notice"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' The paths are copied into a List(Of String) because that is the argument bgwAddFiles
        ' receives.
        Dim lstAllPaths As New List(Of String)()

        For Each strPath As String In lstPaths
            lstAllPaths.Add(strPath)
        Next

        ' If the add worker became busy after DragEnter, this drop is ignored without a message.
        If Not Me.bgwAddFiles.IsBusy Then
            Me.bgwAddFiles.RunWorkerAsync(lstAllPaths)
        End If
    End Sub

    ''' <summary>
    ''' Keeps paths ending in .ipa, compared case-insensitively, and files named exactly
    ''' PkgInfo.plist, compared case-sensitively. For example, "D:\x\Game.IPA" is kept and
    ''' "D:\x\pkginfo.plist" is dropped. Folders are not expanded.
    ''' </summary>
    Private Function TrimDragPaths(ByVal paths As String()) As String()
        Dim lstNewPath As New List(Of String)
        For Each strPath As String In paths
            If strPath.ToLower.EndsWith(".ipa") Then
                lstNewPath.Add(strPath)
            Else
                If System.IO.Path.GetFileName(strPath) = "PkgInfo.plist" Then
                    lstNewPath.Add(strPath)
                End If
            End If
        Next
        Return lstNewPath.ToArray
    End Function

    Private Sub txtSearch_TextChangedByTimer(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChangedByTimer
        DoSearching(True)
    End Sub

    Private Sub CancelSearching()
        Try

            If Me.bgwSearch.IsBusy Then
                Me.bgwSearch.CancelAsync()
            End If
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Tries at most five times to cancel a running search, waiting 0.2 s after each try, so the
    ''' wait is at most about 1 s. If the worker is still busy after that, no new search starts. The
    ''' argument is passed through to the result as element 0.
    ''' </summary>
    Private Sub DoSearching(Optional ByVal blnCanSearch As Boolean = True)
        Try
            Dim nCount As Integer = 0
            While nCount < 5
                nCount += 1
                If Me.bgwSearch.IsBusy Then
                    Me.CancelSearching()
                    Utility.WaitSeconds(0.2)
                Else
                    Exit While
                End If
            End While
        Catch

        End Try

        Try
            If Not Me.bgwSearch.IsBusy Then
                Me.bgwSearch.RunWorkerAsync(blnCanSearch)
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub bgwSearch_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwSearch.DoWork
        Dim dtStart As DateTime
        Dim dtEnd As DateTime
        dtStart = Date.Now
        ' Polls every 20 ms until the device app worker is idle and 500 ms have passed since the
        ' start. Typing within that window restarts the search through DoSearching.
        While True
            If Not Me.bgwGetDeviceApp.IsBusy Then
                dtEnd = Date.Now

                Dim span As TimeSpan = dtEnd.Subtract(dtStart)
                If span.TotalMilliseconds >= 500 Then
                    ' GetResultPackage reads controls and sets m_blnCanSearch, so it runs on the
                    ' UI thread through Invoke. The result array is {argument, packages}.
                    Dim paths As List(Of PackageInfo) = CType(Me.Invoke(New Func(Of List(Of PackageInfo))(AddressOf GetResultPackage)), List(Of PackageInfo))
                    e.Result = New Object() {e.Argument, paths}
                    Exit Sub
                End If
            End If
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Private Sub bgwSearch_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwSearch.RunWorkerCompleted
        Dim blnCanSearch As Boolean = CBool(e.Result(0))
        Dim pkgInfos As List(Of PackageInfo) = CType(e.Result(1), List(Of PackageInfo))
        SearchByCondition(pkgInfos)
        ' The message depends on m_blnCanSearch, which GetResultPackage set during this run, and
        ' not on the passed argument.
        If m_blnCanSearch Then
            frmApp.ShowInfoMsg(FunctionMappingKey, String.Format(Language.GetString("page_info_search_count"), GetVisbleRowCount()))
        Else
            frmApp.ShowInfoMsg(FunctionMappingKey, "")
        End If
    End Sub
    ''' <summary>
    ''' Marshals itself to the UI thread when needed. It hides every row and then makes the listed
    ''' packages visible through PrepareAppsVisible, so an empty list leaves the grid fully hidden.
    ''' The caller's list is cleared afterwards.
    ''' </summary>
    Private Sub SearchByCondition(ByVal lstShow As List(Of PackageInfo))
        If Me.InvokeRequired Then
            Me.Invoke(New fmLog_Search(AddressOf SearchByCondition), New Object() {lstShow})
        Else
            Me.m_dgaLocal.SuspendLayout()
            Me.m_dgaLocal.ClearSelection()

            For Each row As DataGridViewRow In Me.m_dgaLocal.Rows()
                row.Visible = False
            Next

            If lstShow.Count > 0 Then
                PrepareAppsVisible(lstShow.ToArray, False, False)
                lstShow.Clear()
                lstShow = Nothing
            End If
            Me.m_dgaLocal.ResumeLayout()
        End If
    End Sub

    ''' <summary>
    ''' Filters the unselected-package list from GetSelectedPackages(False) with each active
    ''' condition in turn. It also resets and then sets m_blnCanSearch whenever a condition is
    ''' active.
    ''' </summary>
    Private Function GetResultPackage() As List(Of PackageInfo)
        Dim lstSync As List(Of PackageInfo) = GetSelectedPackages(False)

        Dim lstShow As New List(Of PackageInfo)()


        m_blnCanSearch = False

        Dim strSearchKey As String = txtSearch.Text.Trim.ToLower()
        If strSearchKey.Length > 0 Then
            m_blnCanSearch = True
        End If

        ' Each filter button's Tag holds a prefix followed by a value; stripping the prefix leaves
        ' the value, and "0" means the filter is off.
        Dim strType As String = "0"
        If btnKind.Tag IsNot Nothing Then
            strType = CStr(btnKind.Tag).Replace(FilterKind, "")
        End If
        If strType = "0" Then
            strType = ""
        Else
            m_blnCanSearch = True
        End If

        Dim strAccount As String = "0"
        If btnAccount.Tag IsNot Nothing Then
            strAccount = CStr(btnAccount.Tag).Replace(FilterAccount, "")
        End If
        ' The flag treats "0" as off, but the filtering loop compares strAccount and strCategory
        ' against AllTab.
        If strAccount <> "0" Then
            m_blnCanSearch = True

        End If

        Dim strCategory As String = "0"
        If btnCategory.Tag IsNot Nothing Then
            strCategory = CStr(btnCategory.Tag).Replace(FilterCategory, "")
        End If
        If strCategory <> "0" Then
            m_blnCanSearch = True

        End If

        Dim strCrack As String = "0"
        If btnCracked.Tag IsNot Nothing Then
            strCrack = CStr(btnCracked.Tag).Replace(FilterCrack, "")
        End If
        If strCrack = "0" Then
            strCrack = ""
        Else
            m_blnCanSearch = True

        End If

        Dim dicAllApps As New Dictionary(Of String, FileSharingPackageInfo)()
        ' The installed-application dictionary is fetched only when the not-installed filter is
        ' checked and a device is present.
        If Me.chkNotInstall.Checked Then
            If mDevice IsNot Nothing Then
                dicAllApps = mDevice.InstalledApplications(ApplicationType.User, False)
                m_blnCanSearch = True

            End If
        End If


        Dim lstFavouriteFilePaths As New List(Of String)()

        ' In SaveIpaPackage mode only favourites pass. Package paths are lowercased before lookup,
        ' and the favourite count label is refreshed here.
        If FunctionMappingKey = FunctionKey.SaveIpaPackage Then
            lstFavouriteFilePaths = SoftManageDB.GetInstance.GetAllFavouritePaths

            ShowFavouriteCount(lstFavouriteFilePaths.Count)
        End If

        Dim intCount As Integer = 0
        For Each item As PackageInfo In lstSync
            ' intCount counts matches, and scanning stops only after it passes the page size. With
            ' a page size of 50, the 51st match sets intCount to 51 but is not added, and the next
            ' item ends the loop. That extra count lets paging know more results exist.
            If (Not m_blnShowAll) AndAlso intCount > m_intPageSize Then
                Exit For
            End If
            If FunctionMappingKey = FunctionKey.SaveIpaPackage Then
                If Not lstFavouriteFilePaths.Contains((item.PackagePath).ToLower) Then
                    Continue For
                End If
            End If
            If strSearchKey.Length > 0 Then
                Dim strFileName As String = Path.GetFileName(item.PackagePath)
                Dim strName As String = item.Name
                ' The key matches as a case-insensitive substring of the file name, the display
                ' name, or either pinyin shorthand of the name.
                Dim strNamePy As String = PinYinClass.MakePinYin(strName, PinYinOptions.SpaceShortHand)
                Dim strPinYin As String = PinYinClass.MakePinYin(strName, PinYinOptions.JustShortHand)
                If (Not strFileName.ToLower.Contains(strSearchKey)) AndAlso (Not strName.ToLower.Contains(strSearchKey) AndAlso (Not strNamePy.ToLower.Contains(strSearchKey) AndAlso (Not strPinYin.ToLower.Contains(strSearchKey)))) Then
                    Continue For
                End If

            End If

            ' Trad rejects only Pad items, Pad rejects only Trad items, and Universal rejects
            ' both, so items with any other family value always pass.
            If strType.Length > 0 Then
                If strType = UIDeviceFamily.Trad.ToString Then
                    If item.UIDeviceFamily = UIDeviceFamily.Pad Then
                        Continue For
                    End If
                ElseIf strType = UIDeviceFamily.Pad.ToString Then
                    If item.UIDeviceFamily = UIDeviceFamily.Trad Then

                        Continue For
                    End If
                ElseIf strType = UIDeviceFamily.Universal.ToString Then
                    If item.UIDeviceFamily = UIDeviceFamily.Trad OrElse item.UIDeviceFamily = UIDeviceFamily.Pad Then
                        Continue For
                    End If

                End If
            End If

            If strAccount <> AllTab Then
                If String.Compare(item.AppleId, strAccount, True) <> 0 Then
                    Continue For
                End If

            End If

            If strCategory <> AllTab Then
                If String.Compare(item.GenreId, strCategory, True) <> 0 Then
                    Continue For

                End If

            End If

            ' Each crack value requires an exact CrackedInfo match; an unrecognised tag value
            ' filters nothing.
            If strCrack.Length > 0 Then


                If strCrack = CrakedInfo.Cracked.ToString Then
                    If item.CrackedInfo <> CrakedInfo.Cracked Then
                        Continue For
                    End If
                ElseIf strCrack = CrakedInfo.UnCrake.ToString Then
                    If item.CrackedInfo <> CrakedInfo.UnCrake Then
                        Continue For
                    End If
                ElseIf strCrack = CrakedInfo.None.ToString Then
                    If item.CrackedInfo <> CrakedInfo.None Then
                        Continue For
                    End If
                End If
            End If

            If Me.chkNotInstall.Checked Then '只显示未安装
                If mDevice IsNot Nothing Then
                    '如果设备未安装
                    If iPhoneDeviceHelper.CheckPackageIsInstalled(item, dicAllApps) Then
                        Continue For
                    End If
                End If
            End If


            intCount += 1
            If m_blnShowAll OrElse intCount <= m_intPageSize Then
                lstShow.Add(item)
            End If
        Next

        ' With show-all on, the paging control is always hidden; otherwise it shows only when
        ' matches exceeded the page size.
        If Not m_blnShowAll Then
            Me.SetAppPageVisible(intCount > m_intPageSize)

        Else
            Me.SetAppPageVisible(False)

        End If

        Return lstShow
    End Function


End Class
End Namespace
