' Drives the category filter of the software list. There are two kinds of category: radio buttons
' in the visible category panel, and a drop-down "more" button whose Tag holds a list of
' CategoryInfo.CategoryItem entries. Picking either kind clears the other kind's selection, reruns
' SearchSoft with the trimmed search box text, and restyles the more button. The Selected flags in
' that Tag list and the Checked state of the radio buttons are the shared state that
' GetSelectedCategory and SetSoftCategoryByRadioButtonChecked read later. Resizing the host window
' rebuilds the category layout.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.AppUnion.Models

Namespace Welmero.AppUnion
Partial Public Class LocalSoftForm
    Inherits tbBaseGuiForm

#Region "fields"
    ''' <summary>
    ''' Decides whether a category pick records the games page function key or the apps page one.
    ''' </summary>
    Private _isGame As Boolean
    Private _ignoreCheckChanged As Boolean
    ''' <summary>
    ''' Size of the host window at the last rebuild; each resize is compared against it so the
    ''' categories are rebuilt only when the size actually changes.
    ''' </summary>
    Private _lastApplicationSize As System.Drawing.Size

#End Region

#Region "event handles"

#Region "menu category"
    Private Sub menuHandle(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim flpnlCurrent As System.Windows.Forms.Panel
        Dim typeId As Integer
        Dim strType As String
        ' Reads sender late-bound. Unchecking a radio button also raises this event, so only the
        ' newly checked button gets past this line.
        If sender.Checked = False Then Exit Sub

        flpnlCurrent = CType(Me.GetVisibleCategoryPanel(), System.Windows.Forms.Panel)
        If flpnlCurrent Is Nothing Then Exit Sub
        ' Deselects every item in the more list, since a radio category now takes over the filter.
        setStateCategoryButtonUI("", flpnlCurrent)
        SearchSoft(tbSearch.Text.Trim)

        ' Resets the more button to its plain caption and its unhighlighted look.
        setStateCategoryButtonUI(flpnlCurrent, "" & CONST_MORE_CATEGORY_TEXT, False)
        strType = CType(sender, tbRadioButton).Name.Replace(flpnlCategoryiTunes.Name, "")
        ' The id comes from the button's name with the panel's name removed: if the panel is named
        ' P, a button named P6014 gives 6014. Val yields 0 when no digits lead the remainder,
        ' which skips the block below.
        typeId = CInt(Val(strType))
        If typeId > 0 Then
            ' Id 10 records no function key; every other positive id records one.
            If typeId <> 10 Then
                If _isGame Then
                    FunctionMapping.GetInstanse().AddFunctionMapping(FunctionKey.PageGamesDown)
                Else
                    FunctionMapping.GetInstanse().AddFunctionMapping(FunctionKey.PageAppsDown)
                End If
            End If
            ' Only id 6014 checks chkGame; any other positive id unchecks it.
            If typeId = 6014 Then
                chkGame.Checked = True
            Else
                ' The flag is set before chkGame is changed and is not cleared here.
                skipDefaultCategory = True
                CType(Me.chkGame, CheckBox).Checked = False
            End If
        End If

        Me.UpdateDataGridviewRowsCount(Nothing)
    End Sub

    Private Sub applicationSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmApplication As System.Windows.Forms.Form
        frmApplication = CType(_application, System.Windows.Forms.Form)
        ' The cast above runs first, so _application must be a Form even when no rebuild follows.
        If Not _isReloadCategory Then Exit Sub
        ' Skipping minimized sizes keeps _lastApplicationSize on the last real size, so restoring
        ' the window to that size does not trigger a rebuild.
        If frmApplication.WindowState = FormWindowState.Minimized Then Exit Sub
        If _lastApplicationSize <> frmApplication.Size Then
            _lastApplicationSize = frmApplication.Size
            ' Any failure in the rebuild is swallowed. The new size is already stored, so the
            ' rebuild is not retried until the size changes again.
            Try
                Me.SetSoftCategory()
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub textChangeHandle(ByVal sender As Object, ByVal e As EventArgs)
        ' Reads Enabled late-bound; while the sender is disabled, typing does not filter the list.
        If sender.Enabled = False Then Exit Sub
        Dim search As String = tbSearch.Text
        search = search.Trim()
        SearchSoft(search)
    End Sub

#End Region

#End Region

#Region "private method"
    '设备iTunes下的category下拉button
    Private Sub moreCategoryHandle(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim categorys As List(Of CategoryInfo.CategoryItem)
        ' The sender's Tag is the category list attached to the more button; when that list is
        ' missing, no menu is shown.
        categorys = CType(sender.Tag, List(Of CategoryInfo.CategoryItem))
        If categorys IsNot Nothing Then
            Me.menuCategoryMore.Items.Clear()

            For Each it As CategoryInfo.CategoryItem In categorys
                ' Each entry reads "Text (count)" and carries the item's Name, which later lets
                ' the click be matched back to its item.
                Dim tsMenu As ToolStripMenuItem = CType(Me.menuCategoryMore.Items.Add(String.Format("{0} ({1})", it.Text, it.GetCount())), ToolStripMenuItem)
                tsMenu.Name = it.Name
                tsMenu.Checked = it.Selected
                ' Removing the handler before adding it keeps exactly one Click subscription per
                ' entry.
                RemoveHandler tsMenu.Click, AddressOf toolBarMoreClick
                AddHandler tsMenu.Click, AddressOf toolBarMoreClick
            Next
            ' Opens the menu relative to the button; for example, a 100 by 24 button places it at
            ' (68, 28).
            Me.menuCategoryMore.Show(CType(sender, Control), New Point(CInt(sender.Width - 32), CInt(sender.Height - 2 + 6)))
        End If
    End Sub

    '设置categoryHandle分类的状态
    Private Sub toolBarMoreClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim flpnlCurrent As System.Windows.Forms.Panel
        Dim sc As CategoryInfo.CategoryItem

        ' Unchecks every entry so that only the clicked one stays checked.
        For Each item As ToolStripMenuItem In Me.menuCategoryMore.Items
            item.Checked = False
        Next

        CType(sender, ToolStripMenuItem).Checked = True

        flpnlCurrent = Me.GetVisibleCategoryPanel()
        If flpnlCurrent Is Nothing Then Exit Sub

        ' Clearing the radio buttons hands the selection over to the more list.
        For Each ctl As Control In flpnlCurrent.Controls
            If TypeOf ctl Is tbRadioButton Then
                CType(ctl, tbRadioButton).Checked = False
            End If
        Next

        ' Marks as Selected the item whose Name matches the clicked entry, then reruns the filter.
        setStateCategoryButtonUI(CStr(sender.Name), flpnlCurrent)
        SearchSoft(Me.tbSearch.Text.Trim)
        ' If nothing is marked selected, this is a default CategoryInfo.CategoryItem.
        sc = Me.GetSelectedCategory(flpnlCurrent)
        ' The caption becomes the more text, a colon, and the chosen category's text, shown with
        ' the highlighted look.
        setStateCategoryButtonUI(flpnlCurrent, String.Format("{0}: {1}", CONST_MORE_CATEGORY_TEXT, sc.Text), True)
    End Sub

    Private Sub setStateCategoryButtonUI(ByVal categoryCode As String, ByVal flpnlCurrent As System.Windows.Forms.Panel)
        Dim categoryButton As tbButton = Me.GetCategoryMoreButton(flpnlCurrent)
        If categoryButton Is Nothing Then Return

        Dim categorys As List(Of CategoryInfo.CategoryItem)
        categorys = CType(categoryButton.Tag, List(Of CategoryInfo.CategoryItem))

        If categorys Is Nothing Then Return
        ' Also empties the drop-down entries; moreCategoryHandle rebuilds them from the list the
        ' next time it opens.
        Me.menuCategoryMore.Items.Clear()

        For Each item As CategoryInfo.CategoryItem In categorys
            ' An empty code, as menuHandle passes, deselects every item unless one of them has an
            ' empty Name.
            If item.Name = categoryCode Then
                item.Selected = True
            Else
                item.Selected = False
            End If
        Next
    End Sub

#End Region

#Region "protected method"

    '获取iTunes->category->更多按钮
    Public Function GetCategoryMoreButton(ByVal flpnlCurrent As System.Windows.Forms.Panel) As tbButton

        ' Looks up the control by the key formed from the panel name plus "_lnkviewmorecategory".
        ' It returns Nothing when the panel has no such control, and DirectCast throws if the
        ' control found is not a tbButton.
        Dim button As tbButton = DirectCast(flpnlCurrent.Controls(flpnlCurrent.Name & "_lnkviewmorecategory"), tbButton)

        Return button
    End Function

    Private Sub setStateCategoryButtonUI(ByVal container As Panel, ByVal cb As String, ByVal other As Boolean)
        Dim button As tbButton = Me.GetCategoryMoreButton(container)
        If button IsNot Nothing Then
            ' The caption passes through Common.StringFormat with the value 15 before it is
            ' displayed.
            button.setCaption(Common.StringFormat(cb, 15, False, False, False))
            If other Then
                button.setBackgroundImage(My.Resources.button_selected)
                button.tbImageMouseHover = My.Resources.button_selected
                button.tbImageMouseDown = My.Resources.button_check
                button.setForeColor(Color.White)
            Else
                ' Only the background and the text colour are reset here; the hover and pressed
                ' images set by the other branch stay as they were.
                button.setBackgroundImage(Nothing)
                button.setForeColor(Color.Black)
            End If
        End If
    End Sub

    Private Function GetSelectedCategory(ByVal flpnlCurrent As System.Windows.Forms.Panel) As CategoryInfo.CategoryItem
        '默认分类
        Dim sc As New CategoryInfo.CategoryItem("", "", 0, False)
        Dim btn As tbButton = Me.GetCategoryMoreButton(flpnlCurrent)
        ' Returns a default object rather than Nothing, so callers can read Name without a null
        ' check.
        If btn Is Nothing Then Return sc
        Dim categorys As List(Of CategoryInfo.CategoryItem) = CType(btn.Tag, List(Of CategoryInfo.CategoryItem))
        If categorys Is Nothing Then Return sc

        ' Returns the first Selected item; any later Selected items are ignored.
        For Each _c As CategoryInfo.CategoryItem In categorys
            If _c.Selected Then
                sc = _c
                Exit For
            End If
        Next
        Return sc
    End Function

    '设置按钮分类的状态
    Protected Sub SetSoftCategoryByRadioButtonChecked()
        Dim flpnlCurrent As System.Windows.Forms.Panel
        Dim sc As CategoryInfo.CategoryItem
        Dim code As String
        flpnlCurrent = Me.GetVisibleCategoryPanel()
        If flpnlCurrent Is Nothing Then Exit Sub

        sc = Me.GetSelectedCategory(flpnlCurrent)
        code = sc.Name
        ' An empty Name means no more-list item is selected, so the Tag string of the checked
        ' radio button supplies the genre code instead.
        If code.Length = 0 Then
            Dim cb As tbRadioButton = Me.GetSelectSoftCategory(flpnlCurrent)
            If cb Is Nothing Then Exit Sub
            code = DirectCast(cb.Tag, String)
        End If
        ' Both paths pass PackageType.Game, whatever the value of _isGame.
        Me.ReSetSoftVisibleByGenre(flpnlCurrent, code, PackageType.Game)
    End Sub
#End Region

    Private Function GetPackageTypeOfSealFile(ByVal filename As String) As String
        Dim k As Integer
        Dim typeName As String = ""

        ' Returns the text before the first underscore; for example, "game_01.ext" gives "game".
        ' With no underscore, or with one at index 0, the whole name is returned.
        k = filename.IndexOf("_")
        If k > 0 Then
            typeName = filename.Substring(0, k)
        Else
            typeName = filename
        End If
        Return typeName
    End Function
End Class
End Namespace
