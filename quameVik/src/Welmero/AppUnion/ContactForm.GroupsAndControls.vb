' Supports the contact form: it switches the form into a loading state and starts the background
' load, fills a context menu with tip entries, adds root tree nodes for contact groups, refills
' the two group combo boxes, and builds one editing control per contact field. The methods share
' _Device, _Contacts, _rownum and cmuGroup, so these must be assigned before use: _Device before
' AddContextMenuItems, _Contacts before FetchGroups or GetContactControl, and cmuGroup before any
' items are added to it.
Imports quameVik
Imports System.ComponentModel
Imports Welmero.Device

Namespace Welmero.AppUnion

Partial Public Class ContactForm
    Inherits Welmero.Components.tbBaseGuiForm

    Private _Device As Welmero.Device.iPhoneDevice
    Private _Contacts As Welmero.Device.iPhoneContact
    Private _rownum As Integer
    Private cmuGroup As System.Windows.Forms.ContextMenuStrip

    ''' <summary>
    ''' Disables the form, shows the loading panel on top, and hides the group combo and field
    ''' container before handing off to bgwLoad.
    ''' </summary>
    Private Sub ShowLoadingState()
        Dim groupVisible As Boolean

        Me.lblLoading.Text = Language.GetString("正在读取通讯录，请稍候...")
        Me.SetControlsEnabled(False)
        Me.pnlLoading.Visible = True
        Me.pnlLoading.BringToFront()

        ' The combo's visibility is read before the next line hides it; reading it afterwards
        ' would always give False. The saved value is passed as the worker's argument, so the
        ' background handler gets the state from before loading began.
        groupVisible = Me.cboGroup.Visible
        Me.cboGroup.Visible = False
        Me.tvwDevice.BackColor = Color.White
        Me.pnl_Container.Visible = False

        ' RunWorkerAsync throws InvalidOperationException if bgwLoad is still busy, so this must
        ' not be called again while a load is running.
        Me.bgwLoad.RunWorkerAsync(groupVisible)
    End Sub

    ''' <summary>
    ''' Each dictionary key becomes a menu item's Name and each localized value its Text. Keys must
    ''' be distinct or Add throws, but values may repeat; two entries here show the same caption
    ''' under different names.
    ''' </summary>
    Private Sub AddContextMenuItems()
        Dim list As Dictionary(Of String, String)
        Dim item As System.Windows.Forms.ToolStripMenuItem

        list = New Dictionary(Of String, String)()
        list.Add("先excel储存！", Language.GetString("新人必看!"))
        list.Add("确定通讯录整理过再写入手机。", Language.GetString("谨防数据丢失！"))
        list.Add("智能分组功能首次运行会比较慢，请耐心等待。", Language.GetString("智能分组已上线"))
        list.Add("导入前请先关闭手机上的通讯录。", Language.GetString("温馨提示"))
        ' The fifth tip is added only when BackupFolderSize returns 500 or more.
        If _Device.BackupFolderSize() >= 500 Then list.Add("相片备份过才可以写入手机。", Language.GetString("谨防数据丢失！"))

        For Each kvp As KeyValuePair(Of String, String) In list
            item = New System.Windows.Forms.ToolStripMenuItem()
            item.Name = kvp.Key
            item.Text = kvp.Value
            ' Removing before adding keeps popLinks_ItemClicked attached exactly once; on a
            ' freshly created item the removal simply does nothing.
            RemoveHandler item.Click, AddressOf popLinks_ItemClicked
            AddHandler item.Click, AddressOf popLinks_ItemClicked
            cmuGroup.Items.Add(item)
        Next
    End Sub

    ''' <summary>
    ''' Adds a top-level node keyed by group.Key and captioned with group.Name, and stores the
    ''' ContactGroup in Tag so handlers can get it back from the node.
    ''' </summary>
    Private Function AddRootNode(ByVal group As ContactGroup) As Welmero.Components.tbTreeNode
        Dim node As Welmero.Components.tbTreeNode
        node = tvwDevice.Nodes.Add(group.Key, group.Name)
        node.ShowDischarge = True
        node.ShowCount = True
        node.RenameEnable = True
        node.Tag = group
        ' IIf evaluates both branches and returns Object, so the count is a number when members
        ' exist and an empty string otherwise; for example, 3 members shows 3 and 0 members shows
        ' nothing.
        node.NodeCountNumber = IIf(group.Members.Count > 0, group.Members.Count, "")
        ' Both events use remove-then-add so repeated calls do not stack handlers; finishing a
        ' rename raises TreeNodeAfterEdited, which runs DeleteBut_Click.
        RemoveHandler node.TreeNodeTextValidating, AddressOf tvwRoot_TreeNodeTextValidating
        AddHandler node.TreeNodeTextValidating, AddressOf tvwRoot_TreeNodeTextValidating
        RemoveHandler node.TreeNodeAfterEdited, AddressOf DeleteBut_Click
        AddHandler node.TreeNodeAfterEdited, AddressOf DeleteBut_Click
        Return node
    End Function

    ''' <summary>
    ''' Both combos are rebuilt in the order of _Contacts.Groups, each behind a leading entry: a
    ''' blank in cboGroup and "全部" in cboGroupSimple. A group at position i in Groups therefore sits
    ''' at index i+1 in both lists.
    ''' </summary>
    Private Sub FetchGroups()
        Me.cboGroup.Items.Clear()
        Me.cboGroup.Items.Add("")
        Me.cboGroupSimple.Items.Clear()
        Me.cboGroupSimple.Items.Add("全部")
        For Each group As ContactGroup In _Contacts.Groups
            Me.cboGroup.Items.Add(group.Name)
            Me.cboGroupSimple.Items.Add(group.Name)
        Next
    End Sub

    ''' <summary>
    ''' Every case sets the same core members (item type, contact store, bound contact, default
    ''' label type with its text from GetLabelText, and edit caption), then the shared layout and
    ''' event wiring below is applied. content defaults to Nothing, which leaves the control
    ''' unbound.
    ''' </summary>
    Private Function GetContactControl(ByVal targetType As Welmero.Device.ItemType, Optional ByVal content As Welmero.Device.Contact = Nothing) As ContactBase
        Dim backColor As System.Drawing.Color
        Dim result As ContactBase
        Dim itemMargin As System.Windows.Forms.Padding
        Dim itemPadding As System.Windows.Forms.Padding

        result = Nothing
        ' Padding is left, top, right, bottom, which reserves a 132-pixel band on the left inside
        ' each control.
        itemPadding = New System.Windows.Forms.Padding(132, 10, 5, 10)
        itemMargin = New System.Windows.Forms.Padding(0)

        backColor = Color.White
        If _rownum Mod 2 = 1 Then backColor = Color.White
        ' _rownum counts every control created through this method, whatever its type.
        _rownum += 1

        Select Case targetType

            ' The address control carries five edit captions: street, city, state/province, postal
            ' code and country.
            Case Welmero.Device.ItemType.Address
                Dim c As New ContactTextBoxAddress()
                With c
                    .ItemType = Welmero.Device.ItemType.Address
                    .ContactDB = _Contacts
                    .CurrentContact = content
                    .Text = Language.GetString("地址")
                    .LabelEditText2 = Language.GetString("城市")
                    .LabelEditText3 = Language.GetString("州/省")
                    .LabelEditText4 = Language.GetString("邮编")
                    .LabelEditText5 = Language.GetString("国家")
                    .LabelType = Welmero.Device.LabelType.Home
                    .LabelText = Me.GetLabelText(.LabelType)
                    .LabelEditText = Language.GetString("街道")
                End With
                result = c

            ' Birthday and DateTime both use ContactDateTimePicker and differ only in item type,
            ' label type (Birthday versus Other) and caption.
            Case Welmero.Device.ItemType.Birthday
                Dim d As New ContactDateTimePicker()
                With d
                    .ItemType = Welmero.Device.ItemType.Birthday
                    .ContactDB = _Contacts
                    .CurrentContact = content
                    .LabelType = Welmero.Device.LabelType.Birthday
                    .LabelText = Me.GetLabelText(.LabelType)
                    .LabelEditText = Language.GetString("生日")
                End With
                result = d

            Case Welmero.Device.ItemType.DateTime
                Dim d As New ContactDateTimePicker()
                With d
                    .ItemType = Welmero.Device.ItemType.DateTime
                    .ContactDB = _Contacts
                    .CurrentContact = content
                    .LabelType = Welmero.Device.LabelType.Other
                    .LabelText = Me.GetLabelText(.LabelType)
                    .LabelEditText = Language.GetString("日期")
                End With
                result = d

            Case Welmero.Device.ItemType.Phone
                Dim t As New ContactTextBox()
                With t
                    .ItemType = Welmero.Device.ItemType.Phone
                    .ContactDB = _Contacts
                    .CurrentContact = content
                    .Text = Language.GetString("电话")
                    .LabelType = Welmero.Device.LabelType.Home
                    .LabelText = Me.GetLabelText(.LabelType)
                    .LabelEditText = Language.GetString("号码")
                End With
                result = t

            Case Welmero.Device.ItemType.IM
                Dim c As New ContactTextBoxIM()
                With c
                    .ItemType = Welmero.Device.ItemType.IM
                    .ContactDB = _Contacts
                    .CurrentContact = content
                    .Text = Language.GetString("即时消息")
                    .LabelType = Welmero.Device.LabelType.Home
                    .LabelText = Me.GetLabelText(.LabelType)
                    .LabelEditText = Language.GetString("聊天帐号")
                End With
                result = c

            ' Message is the only text field given four lines, and it is labelled as a note.
            Case Welmero.Device.ItemType.Message
                Dim t As New ContactTextBox()
                With t
                    .ItemType = Welmero.Device.ItemType.Message
                    .ContactDB = _Contacts
                    .CurrentContact = content
                    .TextLineCount = 4
                    .LabelType = Welmero.Device.LabelType.Note
                    .LabelText = Me.GetLabelText(.LabelType)
                    .LabelEditText = Language.GetString("备注")
                End With
                result = t

            Case Welmero.Device.ItemType.Email
                Dim t As New ContactTextBox()
                With t
                    .ItemType = Welmero.Device.ItemType.Email
                    .ContactDB = _Contacts
                    .CurrentContact = content
                    .Text = Language.GetString("电子邮件")
                    .LabelType = Welmero.Device.LabelType.Work
                    .LabelText = Me.GetLabelText(.LabelType)
                    .LabelEditText = Language.GetString("邮箱")
                End With
                result = t

            Case Welmero.Device.ItemType.Org
                Dim t As New ContactTextBox()
                With t
                    .ItemType = Welmero.Device.ItemType.Org
                    .ContactDB = _Contacts
                    .CurrentContact = content
                    .Text = "单位"
                    .LabelType = Welmero.Device.LabelType.Department
                    .LabelText = Me.GetLabelText(.LabelType)
                    .LabelEditText = Language.GetString("公司")
                End With
                result = t

            Case Welmero.Device.ItemType.Url
                Dim t As New ContactTextBox()
                With t
                    .ItemType = Welmero.Device.ItemType.Url
                    .ContactDB = _Contacts
                    .CurrentContact = content
                    .Text = Language.GetString("网址")
                    .LabelType = Welmero.Device.LabelType.HomePage
                    .LabelText = Me.GetLabelText(.LabelType)
                    .LabelEditText = Language.GetString("主页")
                End With
                result = t

        End Select

        ' targetType must be one of the eight handled item types; for any other value, result is
        ' still Nothing when these members are set.
        result.Padding = itemPadding
        result.Margin = itemMargin
        result.BackColor = backColor
        result.Tag = targetType
        ' Width is copied from pnl_Container at creation time, so the control spans the container
        ' as it is sized at that moment.
        result.Width = Me.pnl_Container.Width
        ' The three control events are wired with the same remove-then-add pattern, so each form
        ' handler is attached to each control once.
        RemoveHandler result.InitMenuStrip, AddressOf Me.popLinks_Opening
        AddHandler result.InitMenuStrip, AddressOf Me.popLinks_Opening
        RemoveHandler result.LabelChanged, AddressOf Me.contactBase_LabelChanged
        AddHandler result.LabelChanged, AddressOf Me.contactBase_LabelChanged
        RemoveHandler result.ValueChanged, AddressOf Me.contactBase_ValueChanged
        AddHandler result.ValueChanged, AddressOf Me.contactBase_ValueChanged

        Return result
    End Function

End Class

End Namespace
