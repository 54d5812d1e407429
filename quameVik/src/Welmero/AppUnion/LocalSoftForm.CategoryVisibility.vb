' Builds the buttons in the form's category panels and controls which software grid rows are shown
' for the chosen category. Each category radio stores its item count in Tag and shows it in
' brackets after the name. ReSetCategory lowers that count after a removal. When no radio exists
' for a genre, it lowers the count on the matching item in the list held by the panel's "more"
' button. ReSetSoftVisible reapplies the current selection, or reruns the search when that list
' has a search item. ReSetSoftVisibleByGenre shows rows by a genre key taken from a control name.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class LocalSoftForm
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' The height argument sets only the vertical position, (0, height). The size is always width
    ''' by 23. Tag keeps the count as an Integer so ReSetCategory can parse and lower it later.
    ''' </summary>
    Private Function CreateCategoryRadioButton(ByVal name As String, ByVal categoryText As String, ByVal tag As Integer, ByVal height As Integer, ByVal width As Integer) As Welmero.Components.tbRadioButton
            Dim rdoCategory As New tbRadioButton
            With rdoCategory
                .Appearance = Appearance.Button
                .Font = New Font(ToolFont, 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(134, Byte))
                .ForeColor = Color.Black
                .ForeColor_Checked = Color.White
                .Name = name
                .Size = New Size(width, 23)
                .tbUseDefaultPaint = False
                .tbBadgeNumber = 0
                .Location = New Point(0, 0)
                .tbLeftImage = Nothing
                .tbIconImageAlign = ContentAlignment.MiddleLeft
                .tbImageCheckedMouseDown = Nothing
                .tbImageCheckedMouseHover = Nothing
                .tbImageCheckedMouseLeave = My.Resources.button_check
                .tbImageUnCheckedMouseDown = Nothing
                .tbImageUnCheckedMouseHover = My.Resources.button_uncheck_mousemove
                .tbShadow = False
                .tbShadowColor = Color.FromArgb(22, 74, 160)
                .tbShadowOffset = New Point(1, 1)
                .tbSpace = 5
                .tbSplit = ToolLine
                .tbToolTip = categoryText
                .Padding = New System.Windows.Forms.Padding(15, 0, 0, 0)
                ' The visible name goes through Common.StringFormat with a limit of 15, and the
                ' full categoryText is kept in the tooltip. A tag of 12 gives text ending in "
                ' (12)".
                .Text = String.Format("{0} ({1})", Common.StringFormat(categoryText, 15, False, False, False), tag)
                .TextAlign = ContentAlignment.MiddleLeft
                .UseVisualStyleBackColor = True
                .Location = New Point(0, height)
                .Tag = tag
            End With
            Return rdoCategory
        End Function

    ''' <summary>
    ''' A plain button variant for categories, where selected changes only the images and the font
    ''' weight.
    ''' </summary>
    Private Function CreateSoftCategory(ByVal name As String, ByVal text As String, ByVal top As Integer, ByVal width As Integer, ByVal selected As Boolean) As Welmero.Components.tbButton
            Dim btnCategory As New Welmero.Components.tbButton
        With btnCategory
            .BorderColor = Color.Black
            .Name = name
            .Size = New Size(width, 23)
            .tbUseDefaultPaint = False
            .tbBadgeNumber = 0
            .Location = New System.Drawing.Point(0, 0)
            .tbLeftImage = Nothing
            .tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            .tbShadow = False
            .tbShadowColor = Color.FromArgb(22, 74, 160)
            .tbShadowOffset = New Point(1, 1)
            ' An unselected button has no resting or pressed image, so only hovering changes its
            ' look.
            If selected = False Then
                .tbImageMouseLeave = Nothing
                .tbImageMouseHover = My.Resources.button_uncheck_mousemove
                .tbImageMouseDown = Nothing
                .Font = New Font(ToolFont, 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(134, Byte))
            Else
                ' A selected button uses a generated image both at rest and when pressed, and a
                ' bold font, so it stays highlighted after the mouse leaves.
                .tbImageMouseLeave = CreateSoftCategoryImage()
                .tbImageMouseHover = My.Resources.button_uncheck_mousemove
                .tbImageMouseDown = CreateSoftCategoryImage()
                .Font = New Font(ToolFont, 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte))
            End If
            .tbSplit = ToolLine
            .tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
            .Text = text
            .Padding = New System.Windows.Forms.Padding(15, 0, 0, 0)
            .Location = New Point(0, top)
            .UseVisualStyleBackColor = False
        End With
        Return btnCategory
    End Function

    ''' <summary>
    ''' The genre key is the control name with the panel name removed. For example, panel
    ''' "flpnlCategoryiTunes" and name "flpnlCategoryiTunes7" give the key "7".
    ''' </summary>
    Private Sub ReSetSoftVisibleByGenre(ByVal fpnlCunrrent As Panel, ByVal namespaceName As String, ByVal packageType As PackageType)
        Try
            Dim strKey As String = namespaceName.ToString.Replace(fpnlCunrrent.Name, "") & ""
            ' The key "10" is compared as a string and makes every row visible. Any other key
            ' keeps only the rows whose package GenreId matches it exactly.
            If strKey = 10 & "" Then
                For Each row As Welmero.Components.tbDataGridViewRow In dgvSoft.Rows
                    row.Visible = True
                Next
            Else
                For Each row As Welmero.Components.tbDataGridViewRow In dgvSoft.Rows
                    Dim package As PackageInfo = Me.GetPackageInfoByDataGridViewRow(row)
                    ' Rows with no package info keep whatever visibility they already have.
                    If package Is Nothing Then Continue For
                    If package.GenreId = strKey & "" Then
                        row.Visible = True
                    Else
                        row.Visible = False
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' At least two controls are needed because the fallback below takes the control at index 1.
    ''' </summary>
    Protected Sub ReSetSoftVisible(ByVal fpnlCunrrent As Panel)
        Dim selectRadio As Welmero.Components.tbRadioButton
        If fpnlCunrrent.Controls.Count < 2 Then
            Exit Sub
        End If
        ' If the "more" button's list has a search item, the current search text is run again and
        ' no radio is changed.
        Dim button As tbButton = Me.GetCategoryMoreButton(fpnlCunrrent)
        If button IsNot Nothing Then
            Dim categoryList As List(Of CategoryInfo.CategoryItem) = DirectCast(button.Tag, List(Of CategoryInfo.CategoryItem))
            If categoryList IsNot Nothing Then
                For Each categoryItem As CategoryInfo.CategoryItem In categoryList
                    If categoryItem.IsSearchItem Then
                        Me.SearchSoft(tbSearch.Text.Trim())
                        Exit Sub
                    End If
                Next
            End If
        End If
        selectRadio = Nothing
        Dim control As Control
        ' Takes the first checked radio in control order.
        For Each control In fpnlCunrrent.Controls
            If TypeOf control Is tbRadioButton AndAlso DirectCast(control, tbRadioButton).Checked Then
                selectRadio = DirectCast(control, tbRadioButton)
                Exit For
            End If
        Next
        If selectRadio Is Nothing Then
            ' With nothing checked, the second control in the panel becomes the default selection.
            selectRadio = fpnlCunrrent.Controls.Item(1)
        End If
        ' The radio is cleared first and then checked, so Checked is set again even when it was
        ' already true.
        selectRadio.SetChecked(False)
        selectRadio.Checked = True
    End Sub

    ''' <summary>
    ''' Returns the first visible Panel directly inside pnlCategory, or Nothing when none is
    ''' visible.
    ''' </summary>
    Private Function GetVisibleCategoryPanel() As Panel
        Dim visiblePanel As Panel = Nothing
        For Each control As Control In pnlCategory.Controls
            If TypeOf control Is Panel AndAlso control.Visible Then
                visiblePanel = DirectCast(control, Panel)
                Exit For
            End If
        Next
        Return visiblePanel
    End Function

    ''' <summary>
    ''' Returns the first checked radio in the panel, or Nothing when none is checked.
    ''' </summary>
    Private Function GetSelectSoftCategory(ByVal panel As Panel) As Welmero.Components.tbRadioButton
        Dim selectSoftCategory As Welmero.Components.tbRadioButton = Nothing
        For Each control As Control In panel.Controls
            If TypeOf control Is tbRadioButton Then
                Dim radio As tbRadioButton = DirectCast(control, tbRadioButton)
                If radio.Checked Then
                    selectSoftCategory = radio
                    Exit For
                End If
            End If
        Next
        Return selectSoftCategory
    End Function

    ''' <summary>
    ''' An empty genreId is replaced by "20". Both the "10" entry and the genre's own entry are then
    ''' lowered by one. For example, "" lowers "10" and "20".
    ''' </summary>
    Protected Sub ReSetCategoryNumberAfterRemove(ByVal genreId As String)
        If Len(genreId) = 0 Then
            genreId = CStr(20)
        End If
        ReSetCategory(CStr(10))
        ReSetCategory(genreId)
    End Sub

    Private Sub ReSetCategory(ByVal genreId As String)
        Dim iTunesCategoryRadio As Welmero.Components.tbRadioButton
        Dim count As Integer
        ' Radios are found by the key formed from the panel name plus genreId.
        If flpnlCategoryiTunes.Controls.IndexOfKey(flpnlCategoryiTunes.Name & genreId) >= 0 Then
            iTunesCategoryRadio = DirectCast(flpnlCategoryiTunes.Controls(flpnlCategoryiTunes.Name & genreId), tbRadioButton)
            If iTunesCategoryRadio Is Nothing Then
                Exit Sub
            End If
            count = 0
            If iTunesCategoryRadio.Tag IsNot Nothing Then
                ' If the Tag can't be parsed, TryParse leaves count at 0, so the result becomes
                ' -1.
                Integer.TryParse(CStr(iTunesCategoryRadio.Tag), count)
            End If
            ' For example, a Tag of 5 becomes 4 and the text becomes "name (4)". A Tag of 1
            ' becomes 0, and the text is the bare name without brackets.
            count = count - 1
            If count > 0 Then
                iTunesCategoryRadio.Text = String.Format("{0} ({1})", GetRadioButtonText(iTunesCategoryRadio.Text), count)
            Else
                iTunesCategoryRadio.Text = GetRadioButtonText(iTunesCategoryRadio.Text)
            End If
            ' Tag is not kept at zero or above, so a radio whose Tag is already 0 stores -1.
            iTunesCategoryRadio.Tag = count
        Else
            ' With no matching radio, the count is lowered on the list item whose Name follows the
            ' same panel-name-plus-genre pattern.
            Dim button As Welmero.Components.tbButton = Me.GetCategoryMoreButton(flpnlCategoryiTunes)
            If button Is Nothing Then
                Exit Sub
            End If
            Dim categoryList As List(Of CategoryInfo.CategoryItem) = DirectCast(button.Tag, List(Of CategoryInfo.CategoryItem))
            If categoryList Is Nothing Then
                ' A missing list is replaced by an empty one, so the loop below does nothing.
                categoryList = New List(Of CategoryInfo.CategoryItem)
            End If
            For Each categoryItem As CategoryInfo.CategoryItem In categoryList
                If categoryItem.Name = flpnlCategoryiTunes.Name & genreId Then
                    ' Only the first item with a matching name is lowered, and the method then
                    ' returns.
                    categoryItem.SetCount(categoryItem.GetCount() - 1)
                    Exit Sub
                End If
            Next
        End If
    End Sub
End Class
End Namespace
