' Drives the device-type, download-date and Apple ID filter menus of the local app list. Each menu
' click stores the chosen item's Name in its button's Tag, then reruns SearchSoft with the trimmed
' search text and SortAppList, then updates the button caption. SortByDeviceType and SortByDate
' read those Tags back by stripping the name prefix, and hide grid rows that do not match. They
' only ever set rows to hidden and never make a row visible again.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
    Partial Public Class LocalSoftForm
        Inherits tbBaseGuiForm

        Dim downList As List(Of String)
        Dim idList As List(Of String)

#Region "device type menu"
        ''' <summary>
        ''' Shared handler for the device-type menu items. The item's Name, for example
        ''' "menuDeviceTypeiPad", becomes the filter key that SortByDeviceType reads from the Tag.
        ''' </summary>
        Private Sub SelectDeviceTypeCb(sender As Object, e As EventArgs)
            Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            btnSelectDeviceType.Tag = item.Name
            SearchSoft(tbSearch.Text.Trim)
            SortAppList()
            SetDeviceTypeText(item.Name)
        End Sub

        ''' <summary>
        ''' Any name other than the three device-family item names, including the all-devices
        ''' choice, keeps the first localized caption.
        ''' </summary>
        Private Sub SetDeviceTypeText(name As String)
            Dim caption As String = Language.GetString("所有设备")
            If name = "menuDeviceType" & UIDeviceFamily.iPhone.ToString() Then
                caption = "iPhone"
            ElseIf name = "menuDeviceType" & UIDeviceFamily.iPad.ToString() Then
                caption = "iPad"
            ElseIf name = "menuDeviceType" & UIDeviceFamily.Universal.ToString() Then
                caption = Language.GetString("通用")
            End If
            btnSelectDeviceType.Text = caption
        End Sub

        ''' <summary>
        ''' Hides each row whose package's DeviceFamily differs from the selected family. Rows
        ''' without package info are left as they are, and so is the whole grid when the filter is
        ''' "All" or no Tag is set yet.
        ''' </summary>
        Private Sub SortByDeviceType(sender As DataGridView)
            Dim deviceType As String = "All"
            If btnSelectDeviceType.Tag IsNot Nothing Then
                ' Turns the stored item Name back into a family name. For example,
                ' "menuDeviceTypeUniversal" gives "Universal".
                deviceType = CStr(btnSelectDeviceType.Tag).Replace("menuDeviceType", "")
            End If
            If deviceType = "All" Then
                Return
            End If
            ' Any key that is neither iPad nor Universal filters as iPhone.
            Dim family As UIDeviceFamily = UIDeviceFamily.iPhone
            If deviceType = UIDeviceFamily.iPad.ToString() Then
                family = UIDeviceFamily.iPad
            ElseIf deviceType = UIDeviceFamily.Universal.ToString() Then
                family = UIDeviceFamily.Universal
            End If

            For Each itm As DataGridViewRow In sender.Rows
                Dim _pkgInfo As PackageInfo = GetPackageInfoByDataGridViewRow(itm)
                If _pkgInfo IsNot Nothing AndAlso _pkgInfo.DeviceFamily <> family Then
                    itm.Visible = False
                End If
            Next
        End Sub
#End Region

        ''' <summary>
        ''' Builds the download-date menu when its button is clicked. The "All" item and a separator
        ''' come first, then only the ranges listed in dateRanges.
        ''' </summary>
        Private Sub DownloadDateMenuStrip(sender As Object, e As EventArgs) Handles btnSelectDownloadDate.Click
            LoadFilterItems()
            UnCheckedAllDropDownItem(menuDownloadDate.Items)
            menuDownloadDate.Items.Add(Language.GetString("自定义DownloadDateMenuStrip_6"), Nothing, AddressOf DownloadDateMenuItemCallBack).Name = "menuDownloadDateAll"
            menuDownloadDate.Items.Add(New ToolStripSeparator)
            If dateRanges.Contains("today") Then
                menuDownloadDate.Items.Add(Language.GetString("自定义DownloadDateMenuStrip_7"), Nothing, AddressOf DownloadDateMenuItemCallBack).Name = "menuDownloadDateToday"
            End If
            If dateRanges.Contains("nearly7") Then
                menuDownloadDate.Items.Add(Language.GetString("自定义DownloadDateMenuStrip_3"), Nothing, AddressOf DownloadDateMenuItemCallBack).Name = "menuDownloadDateNearly7"
            End If
            If dateRanges.Contains("nearly30") Then
                menuDownloadDate.Items.Add(Language.GetString("自定义DownloadDateMenuStrip_5"), Nothing, AddressOf DownloadDateMenuItemCallBack).Name = "menuDownloadDateNearly30"
            End If
            Dim tag As String = CStr(btnSelectDownloadDate.Tag)
            ' Rechecks the previous choice only if that item was offered this time. Otherwise
            ' "All" is shown checked, although the Tag keeps its old value.
            If Not String.IsNullOrEmpty(tag) AndAlso menuDownloadDate.Items.ContainsKey(tag) Then
                CType(menuDownloadDate.Items(tag), ToolStripMenuItem).Checked = True
            Else
                CType(menuDownloadDate.Items("menuDownloadDateAll"), ToolStripMenuItem).Checked = True
            End If
            ' Opens the menu just below the button's bottom-left corner.
            menuDownloadDate.Show(CType(sender, Control), New Point(0, sender.Height))
        End Sub

        ''' <summary>
        ''' The Tag set here, such as "menuDownloadDateNearly7", is what SortByDate strips to
        ''' "Nearly7".
        ''' </summary>
        Private Sub DownloadDateMenuItemCallBack(sender As Object, e As EventArgs)
            Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            btnSelectDownloadDate.Tag = item.Name
            SearchSoft(tbSearch.Text.Trim)
            SortAppList()
            SetDownloadDateText(item.Name)
        End Sub

        ''' <summary>
        ''' Names without a matching case fall back to the "All" caption, the same text as the
        ''' menu's first item.
        ''' </summary>
        Private Sub SetDownloadDateText(name As String)
            Dim caption As String = Language.GetString("自定义DownloadDateMenuStrip_6")
            If name = "menuDownloadDateToday" Then
                caption = Language.GetString("自定义DownloadDateMenuStrip_7")
            ElseIf name = "menuDownloadDateNearly7" Then
                caption = Language.GetString("自定义DownloadDateMenuStrip_3")
            ElseIf name = "menuDownloadDateNearly30" Then
                caption = Language.GetString("自定义DownloadDateMenuStrip_5")
            End If
            btnSelectDownloadDate.Text = caption
        End Sub

#Region "sort"

        ''' <summary>
        ''' Hides rows whose package LastModifyDate falls outside the selected range, counted in
        ''' calendar days back from today.
        ''' </summary>
        Private Sub SortByDate(sender As DataGridView)
            Dim day As Integer

            Dim object_download_date As String = "All"
            If btnSelectDownloadDate.Tag IsNot Nothing Then
                object_download_date = CStr(btnSelectDownloadDate.Tag).Replace("menuDownloadDate", "")
            End If
            ' Each key maps to the largest day gap that stays visible. Today allows 0, Nearly7
            ' allows 0 to 6, and Nearly30 allows 0 to 29, so each range includes today. An unknown
            ' key acts like Today.
            Select Case object_download_date
                Case "All"
                    Return
                Case "Today"
                    day = 0
                Case "Nearly7"
                    day = 6
                Case "Nearly30"
                    day = 29
                Case Else
                    day = 0
            End Select

            For Each itm As DataGridViewRow In sender.Rows
                Dim _pkgInfo As PackageInfo = GetPackageInfoByDataGridViewRow(itm)
                If _pkgInfo Is Nothing Then
                    Continue For
                End If
                Dim nowtime As Date = Now
                ' Only dates are compared, so the time of day is ignored. For example, a package
                ' modified yesterday at 23:59 gives 1, so it is hidden under Today but kept under
                ' Nearly7. A future date gives a negative gap and is never hidden.
                Dim lastdata_Day As Integer = (nowtime.Date - _pkgInfo.LastModifyDate.Date).Days
                If day = 0 Then
                    If lastdata_Day > 0 Then
                        itm.Visible = False
                    End If
                End If
                If day = 6 Then
                    If lastdata_Day > 6 Then
                        itm.Visible = False
                    End If
                End If
                If day = 29 Then
                    If lastdata_Day > 29 Then
                        itm.Visible = False
                    End If
                End If
            Next

        End Sub

#End Region

#Region "apple id menu"
        ''' <summary>
        ''' Builds the Apple ID menu. The "All" item is named "appleid", and each account item is
        ''' named "appleid" followed by its ID.
        ''' </summary>
        Private Sub SetAppleIdMenuStrip(sender As Object, e As EventArgs) Handles btnSelectAppleId.Click
            LoadFilterItems()
            Dim HasAccount As Boolean = False
            UnCheckedAllDropDownItem(menuAppleId.Items)
            menuAppleId.Items.Add(Language.GetString("所有appleid"), Nothing, AddressOf SelectAppleIdCb).Name = "appleid"
            menuAppleId.Items.Add(New ToolStripSeparator)
            ' An empty ID is not listed as an item. Instead it sets HasAccount, which adds one
            ' "notlogin" entry after all the accounts, however many empty IDs there are.
            For Each ID As String In appleIds
                If ID.Length <> 0 Then
                    menuAppleId.Items.Add(ID, Nothing, AddressOf SelectAppleIdCb).Name = "appleid" & ID
                Else
                    HasAccount = True
                End If
            Next
            If HasAccount Then
                menuAppleId.Items.Add(Language.GetString("未登录Apple Id"), Nothing, AddressOf SelectAppleIdCb).Name = "notlogin"
            End If
            Dim lastselectid As String = CStr(btnSelectAppleId.Tag)
            ' Restores the previous check mark only if that item exists in this build of the menu.
            ' Otherwise "All" is checked.
            If Not String.IsNullOrEmpty(lastselectid) AndAlso menuAppleId.Items.ContainsKey(lastselectid) Then '如果已经添加了 
                CType(menuAppleId.Items.Item(lastselectid), ToolStripMenuItem).Checked = True
            Else
                CType(menuAppleId.Items.Item("appleid"), ToolStripMenuItem).Checked = True
            End If
            menuAppleId.Show(CType(sender, Control), New Point(0, sender.Height))
        End Sub

        ''' <summary>
        ''' Shared handler for every Apple ID menu item, including "All" and "notlogin".
        ''' </summary>
        Private Sub SelectAppleIdCb(sender As Object, e As EventArgs)
            Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            btnSelectAppleId.Tag = item.Name
            SearchSoft(tbSearch.Text.Trim)
            SortAppList()
            ' Removing the prefix gives SetAppleIdText an empty string for "All", the bare ID for
            ' an account item, and "notlogin" unchanged.
            SetAppleIdText(item.Name.Replace("appleid", ""))
        End Sub
#End Region

    End Class
End Namespace
