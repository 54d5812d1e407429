' Implements the crack-status filter drop-down of the local app list, along with related list
' helpers on the same form. btnCracked_Click rebuilds the menu each time it opens and checks the
' entry whose name is stored in btnCracked.Tag. tsmiCrackInfo_Click writes the chosen name back to
' that Tag, refilters and relabels the button, so the Tag is the filter state shared with
' SetCrackedText and ResetFilter. LoadAppGenre fills the Apple ID list and genre lookup from the
' packages. The timer and refresh handlers reload the list, and the grid cell-button handler
' dispatches install, cancel, detail and failure-help actions for a row.
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace quameVik

Partial Public Class frmLocalApp
    Inherits frmDeviceBase

    Private dgvApp As tbDataGridViewEx
    Private mIsRefresh As Boolean
    ''' <summary>
    ''' Its Elapsed handler disables it before loading, so each start of the timer yields one
    ''' reload.
    ''' </summary>
    Private mTimer As System.Timers.Timer
    Private mLstAppleId As List(Of String)
    ''' <summary>
    ''' Maps an Apple ID to the genre name in the current language; filled by LoadAppGenre.
    ''' </summary>
    Private mDictAppGenre As Dictionary(Of String, String)

    Private Sub btnCracked_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.menuCrackInfo.Items.Clear()
        ' Item names double as filter keys: "tsmiCrackedAll", or "tsmiCracked_" plus the
        ' CrakedInfo member name, e.g. "tsmiCracked_Craked". SetCrackedText matches these same
        ' strings.
        Me.menuCrackInfo.Items.Add(Language.GetString("LocalApp.Menu.AllCrackInfo"), Nothing, AddressOf tsmiCrackInfo_Click).Name = "tsmiCrackedAll"
        Me.menuCrackInfo.Items.Add(New ToolStripSeparator())
        Me.menuCrackInfo.Items.Add(Language.GetString("LocalApp.Label.UnCraked"), Nothing, AddressOf tsmiCrackInfo_Click).Name = "tsmiCracked_" & CrakedInfo.UnCraked.ToString()
        Me.menuCrackInfo.Items.Add(Language.GetString("LocalApp.Label.UnknownCraked"), Nothing, AddressOf tsmiCrackInfo_Click).Name = "tsmiCracked_" & CrakedInfo.Unknown.ToString()
        Me.menuCrackInfo.Items.Add(Language.GetString("LocalApp.Label.Craked"), Nothing, AddressOf tsmiCrackInfo_Click).Name = "tsmiCracked_" & CrakedInfo.Craked.ToString()

        Dim strTag As String = CStr(Me.btnCracked.Tag)
        ' An empty Tag, or one naming no item in the rebuilt menu, falls back to checking the
        ' "all" entry.
        If String.IsNullOrEmpty(strTag) OrElse Not Me.menuCrackInfo.Items.ContainsKey(strTag) Then
            CType(Me.menuCrackInfo.Items("tsmiCrackedAll"), ToolStripMenuItem).Checked = True
        Else
            CType(Me.menuCrackInfo.Items(strTag), ToolStripMenuItem).Checked = True
        End If

        ' Opens the menu directly below the button by offsetting it by the button's height.
        Me.menuCrackInfo.Show(CType(sender, Control), New Point(0, CInt(sender.Height)))
    End Sub

    Private Sub tsmiCrackInfo_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' Only a different selection triggers a refilter; picking the already active entry does
        ' nothing.
        If Me.btnCracked.Tag <> item.Name Then
            Me.btnCracked.Tag = item.Name
            FilterApps(True)
            SetCrackedText(item.Name)
        End If
    End Sub

    ''' <summary>
    ''' Any name not matched below, including "tsmiCrackedAll", keeps the default caption.
    ''' </summary>
    Private Sub SetCrackedText(ByVal name As String)
        Dim strText As String = Language.GetString("LocalApp.Button.CrackInfo")
        If name = "tsmiCracked_" & CrakedInfo.Craked.ToString() Then
            strText = Language.GetString("LocalApp.Label.Craked")
        ElseIf name = "tsmiCracked_" & CrakedInfo.UnCraked.ToString() Then
            strText = Language.GetString("LocalApp.Label.UnCraked")
        ElseIf name = "tsmiCracked_" & CrakedInfo.Unknown.ToString() Then
            strText = Language.GetString("LocalApp.Label.UnknownCraked")
        End If
        Me.btnCracked.Text = strText

        Dim isDefault As Boolean = True
        ' The button counts as default only when its caption is still the default text, i.e. no
        ' specific crack state is selected.
        If strText <> Language.GetString("LocalApp.Button.CrackInfo") Then
            isDefault = False
        End If
        SetButtonStatus(Me.btnCracked, isDefault)
    End Sub

    ''' <summary>
    ''' Each AppleId is listed once even if several packages share it. A genre is stored only when
    ''' the package's GenreId exists in the database lookup, and a later package with the same
    ''' AppleId overwrites the earlier genre.
    ''' </summary>
    Private Sub LoadAppGenre()
        Me.mDictAppGenre.Clear()
        Me.mLstAppleId.Clear()

        Dim dictGenre As Dictionary(Of String, String) = SoftManageDB.GetInstance().Get_AllGenreType(Language.CurrentLanguage)
        Dim lstPackage As List(Of PackageInfo) = GetAllPackages(False)

        For Each pkg As PackageInfo In lstPackage
            If Not Me.mLstAppleId.Contains(pkg.AppleId) Then
                Me.mLstAppleId.Add(pkg.AppleId)
            End If
            If dictGenre.ContainsKey(pkg.GenreId) Then
                Me.mDictAppGenre(pkg.AppleId) = dictGenre(pkg.GenreId)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Any LangName other than the three below leaves langType at the enum's default value.
    ''' </summary>
    Private Function GetLanguageType() As SoftManageDB.LanguageType
        Dim langType As SoftManageDB.LanguageType

        Select Case Language.CurrentLanguage.LangName
            Case "zh_CN"
                langType = SoftManageDB.LanguageType.CN

            Case "zh_TW"
                langType = SoftManageDB.LanguageType.TW

            Case "en_US"
                langType = SoftManageDB.LanguageType.EN

        End Select

        Return langType
    End Function

    ''' <summary>
    ''' Returns the kind, account, category and crack filter buttons to their "all" entries, setting
    ''' both caption and Tag.
    ''' </summary>
    Private Sub ResetFilter()
        Dim strKind As String = "tsmiKindAll"
        SetKindText(strKind)
        Me.btnKind.Tag = strKind

        Dim strAccount As String = "tsmiAccountAll"
        SetAccountText(strAccount)
        Me.btnAccount.Tag = strAccount

        Dim strCategory As String = "All"
        SetCategoryText(strCategory, "")
        Me.btnCategory.Tag = strCategory

        Dim strCracked As String = "tsmiCrackedAll"
        SetCrackedText(strCategory)
        Me.btnCracked.Tag = strCracked
    End Sub

    Private Sub mTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        ' Disabled first so the event does not fire again while the load is running.
        Me.mTimer.Enabled = False
        Application.DoEvents()
        LoadApps(False, True)
    End Sub

    Private Sub OnRefreshApps(ByVal sender As Object, ByVal e As EventArgs)
        ' The refresh flag is set and the controls are disabled before the list is cleared and
        ' reloaded.
        Me.mIsRefresh = True
        SetControlsEnabled(False)
        ClearAppList()
        LoadApps(False, False)
    End Sub

    Private Sub dgvApp_CellButtonClick(ByVal sender As Object, ByVal e As CellButtonEventArgs)
        Select Case e.CellButton
            Case CellButtonStyle.OneButton
                Dim cellProgress As tbDataGridViewProgressCellEx = CType(Me.mDgvApp.Rows(e.Cell.RowIndex).Cells("colProgress"), tbDataGridViewProgressCellEx)
                Dim pkg As PackageInfo = CType(Me.mDgvApp.Rows(e.Cell.RowIndex).Tag, PackageInfo)
                Dim lstPackage As New List(Of PackageInfo)
                lstPackage.Add(pkg)
                ' The progress cell's Tag decides whether this is a reinstall.
                Me.mInstallHelper.InstallApplication(lstPackage, cellProgress.Tag = "Reinstall")
                lstPackage.Clear()

            Case CellButtonStyle.Cancel
                Dim pkgCancel As PackageInfo = CType(Me.mDgvApp.Rows(e.Cell.RowIndex).Tag, PackageInfo)
                Me.mInstallHelper.CancelInstall(pkgCancel)

            Case CellButtonStyle.Info
                Dim pkgInfo As PackageInfo = CType(Me.mDgvApp.Rows(e.Cell.RowIndex).Tag, PackageInfo)
                Me.tipDgvCell.Hide(Me)
                ' The item id is fetched when it is empty or evaluates to zero. For example, "0"
                ' and "abc" both give Val = 0, while "12abc" gives 12 and is kept.
                If pkgInfo IsNot Nothing AndAlso (pkgInfo.ItemId.Length = 0 OrElse Val(pkgInfo.ItemId) = 0) Then
                    LoadItemId(pkgInfo)
                End If
                iPhoneDeviceHelper.ShowSoftDetail(pkgInfo, Language, False, Me)

            Case CellButtonStyle.Failed
                ' The failure help URL template is filled with the current language name.
                Dim strUrl As String = String.Format(WebUrl.InstallFailedUrl, Language.CurrentLanguage.LangName)
                Common.OpenExplorer(strUrl)

        End Select
    End Sub

    Private Sub ShowFavouriteTip(ByVal rowIndex As Integer, ByVal isShow As Boolean)
        Try
            If isShow Then
                Dim row As DataGridViewRow = Me.mDgvApp.Rows(rowIndex)
                Dim posCursor As Point = Cursor.Position
                Dim posClient As Point = Me.PointToClient(posCursor)
                ' Places the tip 10 pixels right of and below the cursor, in form client
                ' coordinates.
                Dim posTip As New Point(posClient.X + 10, posClient.Y + 10)
                Dim strTip As String = ""
                ' The tip offers removal when the row is already a favourite and addition
                ' otherwise.
                If CType(row.Cells("colCollect"), tbDataGridViewCollectCell).tbInFavourite Then
                    strTip = Language.GetString("LocalApp.Tip.RemoveFavourite")
                Else
                    strTip = Language.GetString("LocalApp.Tip.AddFavourite")
                End If
                Me.tipDgvCell.Show(strTip, Me, posTip)
            Else
                Me.tipDgvCell.Hide(Me)
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class

End Namespace
