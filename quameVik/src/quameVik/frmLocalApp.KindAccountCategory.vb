' Builds and handles three drop-down filter menus for the app list: device type, account ID and
' category. Each menu is cleared and rebuilt every time its button is clicked. The item matching
' the button's Tag is checked, and the ALL or custom entry is checked if nothing matches. Choosing
' a different item stores that item's Name in the Tag, calls FilterApps(True), and then sets the
' button caption and style through RestyleFilterButton. The account and category entries come from
' mAppleIds and mCategories, which are read after CollectFilterChoices(Me) runs.
#Region "Imports"

Imports Welmero.Components
Imports Welmero.CoreFoundation

#End Region

Namespace quameVik
Partial Public Class frmLocalApp
    Inherits quameVik.frmDeviceBase

#Region "Field"

    ''' <summary>
    ''' Account IDs listed in the account menu. Any empty strings among them produce a single
    ''' APPLEID_CUSTOM entry instead of their own items. SetAccountButtonText also checks this list
    ''' to decide which caption to show.
    ''' </summary>
    Private mAppleIds As List(Of String)

    ''' <summary>
    ''' Maps a category key to its display name. Keys become menu item names (CATEGORY_ plus the
    ''' key) and values become the item texts. An empty value is folded into the COMMON_CATEGORY
    ''' entry.
    ''' </summary>
    Private mCategories As Dictionary(Of String, String)

#End Region

#Region "State Machine"

    ''' <summary>
    ''' Item names are the UIDeviceFamily member names, which is what SetKindButtonText matches
    ''' against. CUSTOM_TYPE is the only entry outside that set.
    ''' </summary>
    Private Sub btnKind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim deviceType As String = ""

        Me.menuDeviceType.Items.Clear()

        With Me.menuDeviceType.Items

            .Add(Language.GetString("CUSTOM_TYPE"), Nothing, AddressOf Me.btnKindMenuItem_Click).Name = "CUSTOM_TYPE"

        End With

        Me.menuDeviceType.Items.Add(New ToolStripSeparator)


        With Me.menuDeviceType.Items

            .Add("iPhone", Nothing, AddressOf Me.btnKindMenuItem_Click).Name = UIDeviceFamily.iPhone.ToString

            .Add("iPad", Nothing, AddressOf Me.btnKindMenuItem_Click).Name = UIDeviceFamily.iPad.ToString

            .Add(Language.GetString("UNKNOWN_TYPE"), Nothing, AddressOf Me.btnKindMenuItem_Click).Name = UIDeviceFamily.Unknown.ToString

        End With

        ' A Tag that is empty, or that names no item in the rebuilt menu, checks CUSTOM_TYPE
        ' instead.
        deviceType = btnKind.Tag

        If String.IsNullOrEmpty(deviceType) Then

            CType(Me.menuDeviceType.Items("CUSTOM_TYPE"), ToolStripMenuItem).Checked = True

        Else

            If Me.menuDeviceType.Items.ContainsKey(deviceType) Then

                CType(Me.menuDeviceType.Items(deviceType), ToolStripMenuItem).Checked = True

            Else

                CType(Me.menuDeviceType.Items("CUSTOM_TYPE"), ToolStripMenuItem).Checked = True

            End If

        End If

        ' Opens the menu just below the clicked control: x is 0 and y equals the control's height.
        Me.menuDeviceType.Show(CType(sender, Control), New Point(0, CInt(sender.Height)))

    End Sub

    Private Sub btnKindMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim menuItem As ToolStripMenuItem = Nothing

        menuItem = sender

        ' Acts only when the choice changes, so picking the current entry again does not reload.
        ' The Tag is set before FilterApps runs, so that call sees the new choice.
        If btnKind.Tag <> menuItem.Name Then

            btnKind.Tag = menuItem.Name

            Me.FilterApps(True)

            Me.SetKindButtonText(menuItem.Name)

        End If

    End Sub

    ''' <summary>
    ''' Maps a stored item name to a caption. A known family shows its label and passes False to
    ''' RestyleFilterButton. Anything else, including CUSTOM_TYPE, shows the ALL label and passes
    ''' True.
    ''' </summary>
    Private Sub SetKindButtonText(ByVal deviceType As String)

        Dim deviceFamily As String = ""
        Dim isEnabled As Boolean

        deviceFamily = ""

        Select Case deviceType

            Case UIDeviceFamily.iPhone.ToString

                deviceFamily = "iPhone"

            Case UIDeviceFamily.iPad.ToString

                deviceFamily = "iPad"

            Case UIDeviceFamily.Unknown.ToString

                deviceFamily = Language.GetString("UNKNOWN_TYPE")

        End Select

        isEnabled = True

        If deviceFamily <> "" Then

            isEnabled = False

        Else

            deviceFamily = Language.GetString("ALL")

        End If

        Me.btnKind.Text = deviceFamily
        Me.RestyleFilterButton(Me.btnKind, isEnabled)

    End Sub

    ''' <summary>
    ''' Follows the same rebuild-and-check pattern as the device-type menu, but the entries come
    ''' from mAppleIds.
    ''' </summary>
    Private Sub btnAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim lastAppleId As String = ""
        Dim text As String = ""
        Dim hasEmptyAppleId As Boolean = False

        hasEmptyAppleId = False

        CollectFilterChoices(Me)

        Me.menuAppleId.Items.Clear()

        Me.menuAppleId.Items.Add(Language.GetString("ALL"), Nothing, AddressOf Me.menuAppleIdItem_Click).Name = "ALL"

        Me.menuAppleId.Items.Add(New ToolStripSeparator)

        For Each appleId As String In Me.mAppleIds

            text = appleId

            If text.Length = 0 Then

                hasEmptyAppleId = True

            Else

                ' Names carry the APPLEID_ prefix, which keeps them apart from the ALL entry.
                ' btnAccount.Tag later holds this prefixed name, and menuAppleIdItem_Click strips
                ' the prefix off.
                Me.menuAppleId.Items.Add(text, Nothing, AddressOf Me.menuAppleIdItem_Click).Name = "APPLEID_" & appleId

            End If

        Next

        ' However many empty IDs there are, they produce one entry, placed after all the named
        ' ones.
        If hasEmptyAppleId Then

            Me.menuAppleId.Items.Add(Language.GetString("APPLEID_CUSTOM"), Nothing, AddressOf Me.menuAppleIdItem_Click).Name = "APPLEID_CUSTOM"

        End If

        lastAppleId = Me.btnAccount.Tag

        If Not String.IsNullOrEmpty(lastAppleId) AndAlso Me.menuAppleId.Items.ContainsKey(lastAppleId) Then

            CType(Me.menuAppleId.Items(lastAppleId), ToolStripMenuItem).Checked = True

        Else

            CType(Me.menuAppleId.Items("ALL"), ToolStripMenuItem).Checked = True

        End If

        Me.menuAppleId.Show(CType(sender, Control), New Point(0, CInt(sender.Height)))

    End Sub

    Private Sub menuAppleIdItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim menuItem As ToolStripMenuItem = Nothing

        menuItem = sender

        If btnAccount.Tag <> menuItem.Name Then

            btnAccount.Tag = menuItem.Name

            Me.FilterApps(True)

            ' Example: item APPLEID_x passes x, which is in mAppleIds and becomes the caption. ALL
            ' and APPLEID_CUSTOM pass ALL and CUSTOM, which show the ALL label unless those exact
            ' strings are held in mAppleIds.
            Me.SetAccountButtonText(menuItem.Name.Replace("APPLEID_", ""))

        End If

    End Sub

    Private Sub SetAccountButtonText(ByVal appleId As String)

        Dim isEnabled As Boolean
        Dim text As String

        text = ""

        ' Only IDs held in mAppleIds show their own text. Anything else shows the ALL label.
        If Me.mAppleIds.Contains(appleId) Then

            text = appleId

        End If

        If text = "" Then

            text = Language.GetString("ALL")

        End If

        ' isEnabled ends False whenever text is non-empty, and that includes the ALL label. The
        ' APPLEID_CUSTOM text is used only if the ALL lookup returns an empty string.
        isEnabled = True

        If text <> "" Then

            isEnabled = False

        Else

            text = Language.GetString("APPLEID_CUSTOM")

        End If

        Me.btnAccount.Text = text
        Me.RestyleFilterButton(Me.btnAccount, isEnabled)

    End Sub

    ''' <summary>
    ''' Builds the category menu from mCategories after CollectFilterChoices(Me) has run. Selection
    ''' is tracked by the prefixed item name held in btnCategory.Tag.
    ''' </summary>
    Private Sub btnCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim categoryId As String
        Dim hasCustomCategory As Boolean = False

        Dim category As String
        Dim menuItem As ToolStripMenuItem

        hasCustomCategory = False

        CollectFilterChoices(Me)

        Me.menuCategory.Items.Clear()

        Me.menuCategory.Items.Add(Language.GetString("ALL"), Nothing, AddressOf Me.btnCategoryMenuItem_Click).Name = "ALL"

        Me.menuCategory.Items.Add(New ToolStripSeparator)

        For Each key As String In Me.mCategories.Keys

            category = Me.mCategories(key)

            ' Empty names are skipped here and represented by one COMMON_CATEGORY entry added
            ' after the loop.
            If category.Length = 0 Then

                hasCustomCategory = True

                Continue For

            End If

            menuItem = Me.menuCategory.Items.Add(category, Nothing, AddressOf Me.btnCategoryMenuItem_Click)

            menuItem.Name = "CATEGORY_" & key

        Next

        If hasCustomCategory Then

            Me.menuCategory.Items.Add(Language.GetString("COMMON_CATEGORY"), Nothing, AddressOf Me.btnCategoryMenuItem_Click).Name = "COMMON_CATEGORY"

        End If

        categoryId = btnCategory.Tag

        If Not String.IsNullOrEmpty(categoryId) AndAlso Me.menuCategory.Items.ContainsKey(categoryId) Then

            CType(Me.menuCategory.Items(categoryId), ToolStripMenuItem).Checked = True

        Else

            CType(Me.menuCategory.Items("ALL"), ToolStripMenuItem).Checked = True

        End If

        Me.menuCategory.Show(CType(sender, Control), New Point(0, CInt(sender.Height)))

    End Sub

    Private Sub btnCategoryMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim menuItem As ToolStripMenuItem

        menuItem = sender

        If btnCategory.Tag <> menuItem.Name Then

            Me.btnCategory.Tag = menuItem.Name

            Me.FilterApps(True)

            ' Passes the key without its CATEGORY_ prefix, plus the visible item text. ALL and
            ' COMMON_CATEGORY pass through unchanged, because neither contains CATEGORY_.
            Me.SetCategoryButtonText(menuItem.Name.Replace("CATEGORY_", ""), menuItem.Text)

        End If

    End Sub

    ''' <summary>
    ''' A key found in mCategories shows the passed category text and passes False to
    ''' RestyleFilterButton. Any other key, such as ALL or COMMON_CATEGORY, shows the
    ''' CUSTOM_CATEGORY label and passes True.
    ''' </summary>
    Private Sub SetCategoryButtonText(ByVal categoryId As String, ByVal category As String)

        Dim isEnabled As Boolean
        Dim text As String

        text = ""

        If Me.mCategories.ContainsKey(categoryId) Then

            text = category

        End If

        isEnabled = True

        If text <> "" Then

            isEnabled = False

        Else

            text = Language.GetString("CUSTOM_CATEGORY")

        End If

        Me.btnCategory.Text = text

        Me.RestyleFilterButton(Me.btnCategory, isEnabled)

    End Sub

#End Region

End Class
End Namespace
