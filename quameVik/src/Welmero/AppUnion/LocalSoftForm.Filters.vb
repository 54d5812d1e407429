' Filter helpers for the package grid on this form. Each FilterBy method reads the current choice
' from a button's Tag, strips its prefix ("appleid" or "menuDirectory"), treats an empty or -1
' result as no filter, and otherwise hides rows whose PackageInfo does not match. These methods
' only ever set Visible to False, so applying several narrows the grid to rows that pass them all.
' LoadFilterItems rebuilds the distinct-value lists from dgvSoft, and the directory menu is built
' from them. Choosing a directory stores its item name in the Tags, then reruns SearchSoft and
' SortAppList.
Imports System.IO
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class LocalSoftForm
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' When set, the next uncheck of chkGame keeps the current category instead of selecting the
    ''' panel's "10" radio button; each CheckedChanged clears it.
    ''' </summary>
    Private skipDefaultCategory As Boolean
    ''' <summary>
    ''' Distinct values found in dgvSoft; LoadFilterItems clears and refills these four lists.
    ''' </summary>
    Private deviceFamilies As New List(Of UIDeviceFamily)
    Private dateRanges As New List(Of String)
    Private appleIds As New List(Of String)
    Private appFolders As New List(Of String)

    ''' <summary>
    ''' Rows with no PackageInfo are never hidden; Apple IDs are compared ignoring case.
    ''' </summary>
    Private Sub FilterByAppleId(ByVal dgv As DataGridView)
        Dim appleId As String = ""
        If btnSelectAppleId.Tag IsNot Nothing Then
            appleId = CStr(btnSelectAppleId.Tag).Replace("appleid", "")
        End If

        If appleId = "" Then
            Return
        End If

        For Each row As DataGridViewRow In dgv.Rows
            Dim info As PackageInfo = GetPackageInfoByDataGridViewRow(CType(row, Components.tbDataGridViewRow))
            If info IsNot Nothing AndAlso String.Compare(info.AppleId, appleId, True) <> 0 Then
                row.Visible = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows the ID only when LoadFilterItems found it, otherwise localized text, then keeps the
    ''' directory button 5 pixels right of this button on the same top.
    ''' </summary>
    Private Sub SetAppleIdText(ByVal appleId As String)
        Dim text As String = Language.GetString("")
        If appleIds.Contains(appleId) Then
            text = appleId
        End If

        If text = "" Then
            text = Language.GetString("")
        End If

        btnSelectAppleId.Text = text
        btnSelectDirectory.Location = New Point(btnSelectAppleId.Right + 5, btnSelectAppleId.Top)
    End Sub

    ''' <summary>
    ''' Refreshes appFolders first so the menu matches the grid's current rows.
    ''' </summary>
    Private Sub SelectDirectory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectDirectory.Click
        LoadFilterItems()
        menuDirectory.Items.Clear()

        ' The first item's name has no folder suffix, so choosing it leaves the directory filter
        ' off.
        menuDirectory.Items.Add(Language.GetString(""), Nothing, New EventHandler(AddressOf DirectoryMenuItem_Click)).Name = "menuDirectory"
        menuDirectory.Items.Add(New ToolStripSeparator())

        Dim fileName As String
        ' A folder "c:\apps\ipa" gets the label "ipa" and the name "menuDirectoryc:\apps\ipa", so
        ' the name alone carries the full path.
        For Each folder As String In appFolders
            fileName = Path.GetFileName(folder)
            menuDirectory.Items.Add(fileName, Nothing, New EventHandler(AddressOf DirectoryMenuItem_Click)).Name = "menuDirectory" & folder
        Next

        Dim selected As String = CStr(btnSelectDirectory.Tag)
        ' A stored folder that no longer has a menu item falls back to checking the first item.
        If String.IsNullOrEmpty(selected) OrElse Not menuDirectory.Items.ContainsKey(selected) Then
            CType(menuDirectory.Items("menuDirectory"), ToolStripMenuItem).Checked = True
        Else
            CType(menuDirectory.Items(selected), ToolStripMenuItem).Checked = True
        End If

        ' Opens the menu just below the sender, reading its Height late-bound.
        menuDirectory.Show(CType(sender, Control), New Point(0, CInt(CallByName(sender, "Height", CallType.Get))))
    End Sub

    Private Sub DirectoryMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' Both Tags get the full item name; FilterByDirectory strips the prefix back off.
        menuDirectory.Tag = item.Name
        btnSelectDirectory.Tag = item.Name

        SearchSoft(tbSearch.Text.Trim())
        SortAppList()
        SetDirectoryText(item.Name.Replace("menuDirectory", ""))
    End Sub

    ''' <summary>
    ''' Stored paths come lowercased from LoadFilterItems, so the comparison ignores case to still
    ''' match mixed-case package paths.
    ''' </summary>
    Private Sub FilterByDirectory(ByVal dgv As DataGridView)
        Dim folder As String = ""
        If btnSelectDirectory.Tag IsNot Nothing Then
            folder = CStr(btnSelectDirectory.Tag).Replace("menuDirectory", "")
        End If

        If folder = "" Then
            Return
        End If

        If folder = "" Then
            Return
        End If

        For Each row As DataGridViewRow In dgv.Rows
            Dim info As PackageInfo = GetPackageInfoByDataGridViewRow(CType(row, Components.tbDataGridViewRow))
            If info IsNot Nothing AndAlso String.Compare(Path.GetDirectoryName(info.PackagePath), folder, True) <> 0 Then
                row.Visible = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' An empty folder or one not found in appFolders shows localized text instead of a folder
    ''' name.
    ''' </summary>
    Private Sub SetDirectoryText(ByVal folder As String)
        Dim text As String = Language.GetString("")
        If appFolders.Contains(folder) Then
            text = Path.GetFileName(folder)
        End If

        btnSelectDirectory.Text = text
    End Sub

    Private Sub OnSearch(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSearch.TextChangedByTimer
        SearchSoft(tbSearch.Text.Trim())
        SortAppList()
    End Sub

    ''' <summary>
    ''' The Tag is read as an Integer, and -1 disables this filter.
    ''' </summary>
    Private Sub FilterByCracked(ByVal dgv As DataGridView)
        Dim cracked As CrakedInfo = CType(-1, CrakedInfo)
        cracked = CType(CInt(btnCracked.Tag), CrakedInfo)

        If cracked = -1 Then
            Return
        End If

        For Each row As DataGridViewRow In dgv.Rows
            Dim info As PackageInfo = GetPackageInfoByDataGridViewRow(CType(row, Components.tbDataGridViewRow))
            If info Is Nothing Then
                Continue For
            End If

            ' Cracked hides both Uncracked and Unknown rows, while Uncracked hides only Cracked,
            ' so Unknown rows stay visible there.
            If cracked = CrakedInfo.Cracked AndAlso (info.CrackedInfo = CrakedInfo.Uncracked OrElse info.CrackedInfo = CrakedInfo.Unknown) Then
                row.Visible = False
            ElseIf cracked = CrakedInfo.Uncracked AndAlso info.CrackedInfo = CrakedInfo.Cracked Then
                row.Visible = False
            End If
        Next
    End Sub

    Private Sub chkGame_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGame.CheckedChanged
        ' Disabled while the handler runs so a radio button selection cannot toggle the box again
        ' mid-update.
        chkGame.Enabled = False

        Dim panelName As String = flpnlCategoryiTunes.Name
        If chkGame.Checked Then
            ' Keys are the panel's name plus a number, e.g. "flpnlCategoryiTunes6014".
            If flpnlCategoryiTunes.Controls.ContainsKey(panelName & 6014) Then
                DirectCast(flpnlCategoryiTunes.Controls(panelName & 6014), Components.tbRadioButton).Checked = True
            End If
        ElseIf skipDefaultCategory Then
            skipDefaultCategory = False
        ElseIf flpnlCategoryiTunes.Controls.ContainsKey(panelName & 10) Then
            DirectCast(flpnlCategoryiTunes.Controls(panelName & 10), Components.tbRadioButton).Checked = True
        End If

        skipDefaultCategory = False
        chkGame.Enabled = True
    End Sub

    Private Sub LoadFilterItems()
        deviceFamilies.Clear()
        dateRanges.Clear()
        appleIds.Clear()
        appFolders.Clear()

        ' Walks rows from last to first, so each list holds values in first-seen order from the
        ' bottom.
        For index As Integer = dgvSoft.Rows.Count - 1 To 0 Step -1
            Dim info As PackageInfo = GetPackageInfoByDataGridViewRow(CType(dgvSoft.Rows(index), Components.tbDataGridViewRow))
            If info Is Nothing Then
                Continue For
            End If

            If Not deviceFamilies.Contains(info.UIDeviceFamily) Then
                deviceFamilies.Add(info.UIDeviceFamily)
            End If

            ' span.Days counts whole days, so 3 days 20 hours gives 3 and adds only "nearly7"; the
            ' buckets don't overlap, and 30 or more days adds none.
            Dim span As TimeSpan = Now.Subtract(info.LastModifyDate)
            Dim days As Integer = span.Days
            If days = 0 Then
                If Not dateRanges.Contains("today") Then
                    dateRanges.Add("today")
                End If
            ElseIf days < 7 Then
                If Not dateRanges.Contains("nearly7") Then
                    dateRanges.Add("nearly7")
                End If
            ElseIf days < 30 Then
                If Not dateRanges.Contains("nearly30") Then
                    dateRanges.Add("nearly30")
                End If
            End If

            If Not appleIds.Contains(info.AppleId) Then
                appleIds.Add(info.AppleId)
            End If

            ' Lowercased so folders differing only by case share one entry and one menu item.
            Dim folder As String = Path.GetDirectoryName(info.PackagePath).ToLower()
            If Not appFolders.Contains(folder) Then
                appFolders.Add(folder)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Empty Tags match the "no filter" case that the FilterBy methods check for; each label is set
    ''' before its Tag.
    ''' </summary>
    Private Sub ResetFilters()
        Dim deviceType As String = ""
        SetDeviceTypeText(deviceType)
        btnSelectDeviceType.Tag = deviceType

        Dim downloadDate As String = ""
        SetDownloadDateText(downloadDate)
        btnSelectDownloadDate.Tag = downloadDate

        Dim appleId As String = ""
        SetAppleIdText(appleId)
        btnSelectAppleId.Tag = appleId

        Dim folder As String = ""
        SetDirectoryText(folder)
        btnSelectDirectory.Tag = folder

        ' If chkGame was checked, this raises CheckedChanged, which selects the default category
        ' unless skipDefaultCategory is set.
        chkGame.Checked = False
    End Sub

End Class
End Namespace
