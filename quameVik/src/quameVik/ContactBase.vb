' Base panel for one editable field of a contact, such as phone numbers, emails, addresses, IM
' accounts, dates, homepages, related names, birthday or note, shown as rows of a label button
' plus add and delete buttons. Each row lives in mDicKeyValues under an index that only AddItem
' hands out, and mListKeys keeps the rows in order. A label button's Name holds the label type as
' a number, and its Tag and the buttons' Tags hold the row index. The delete button's Name holds
' the key of the contact item the row shows. Setting CurrentContact runs InitData, which trims the
' rows and fills them from the contact; Save writes the rows back into the contact's lists as
' Added, Modify or Deleted items, and CheckChanged reports whether there is anything to save. The
' label button opens a menu built by ReloadMenu for the current item type, while derived classes
' supply the content controls and the layout through the overridable create, SetSize and
' SetLocation methods.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

Namespace quameVik
Public MustInherit Class ContactBase
    Inherits Panel

#Region "Events"
    ''' <summary>
    ''' 内容改变事件
    ''' </summary>
    ''' <remarks></remarks>
    Public Event ValueChanged As EventHandler

    ''' <summary>
    ''' 初始化菜单
    ''' </summary>
    ''' <remarks></remarks>
    Public Event InitMenuStrip As EventHandler

    ''' <summary>
    ''' 标签改变事件，如添加、修改、删除
    ''' </summary>
    ''' <remarks></remarks>
    Public Event LabelChanged As EventHandler(Of LabelEventArgs)

    ''' <summary>
    ''' 字段改变事件，如添加、修改、删除
    ''' </summary>
    ''' <remarks></remarks>
    Public Event FieldChanged As EventHandler(Of FieldEventArgs)
#End Region

#Region "Origin Variables"
    ''' <summary>
    ''' Rows by row index, each mapping a ControlType to its control. Every row has at least Label,
    ''' AddBtn and DelBtn. Depending on mType, the Init, Save and Check methods also read TextBox,
    ''' ComboBox, DateTimePicker or the address parts, so a row of that type must contain those
    ''' entries.
    ''' </summary>
    Protected mDicKeyValues As Dictionary(Of Integer, Dictionary(Of ControlType, Control))
    ''' <summary>
    ''' Row indexes in the order the rows were added. Position 0 is the row that Birthday, Note and
    ''' SetFocus read and that InitText and InitAddress fill first. DelItem removes an index from
    ''' this list and from mDicKeyValues together.
    ''' </summary>
    Protected mListKeys As List(Of Integer)
    ''' <summary>
    ''' Row of the label whose menu was last opened. OnLabelMenu_Click and ValidateLabel apply the
    ''' chosen or typed label to this row.
    ''' </summary>
    Protected mCurrentSelectLabelIndex As Integer
    ''' <summary>
    ''' Set equal to mIndex each time AddItem runs.
    ''' </summary>
    Protected mMaxIndex As Integer
    ''' <summary>
    ''' Last index handed out by AddItem, which increments it before use, so the index of a deleted
    ''' row is not given out again.
    ''' </summary>
    Protected mIndex As Integer
    ''' <summary>
    ''' Chooses which contact list the rows load from and save to, which entries the label menu
    ''' offers, and whether the last row keeps a visible delete button.
    ''' </summary>
    Protected mType As Welmero.Device.ItemType
    ''' <summary>
    ''' Supplies the display names of system labels and the user's custom labels for the menu. When
    ''' it is Nothing, enum names are shown and no custom labels appear.
    ''' </summary>
    Protected mContactDB As Welmero.Device.iPhoneContact
    ''' <summary>
    ''' Contact being edited. InitData sorts and reads its lists, and Save changes those same lists
    ''' in place.
    ''' </summary>
    Protected mCurrentContact As Welmero.Device.Contact
    ''' <summary>
    ''' Label menu shared by every row. It must exist before ReloadMenu, the ContactDB setter or a
    ''' label click runs.
    ''' </summary>
    Protected mMenu As Welmero.Components.tbContextMenuStrip
    ''' <summary>
    ''' Inline editor for a custom label. It is created on first use and then moved over whichever
    ''' label is being edited.
    ''' </summary>
    Protected mLabelTextBox As Welmero.Components.tbTextBox

    Protected mImageAdd, mImageDel As Image
    Protected mBtnSize As Size
    ''' <summary>
    ''' Layout metrics. The public setters below accept only positive values.
    ''' </summary>
    Protected mSpaceWidth, mSpaceHeight, mLabelWidth, mTextBoxWidth, mItemHeight As Integer
    Protected mMinWidth, mMinHeight As Integer

    ''' <summary>
    ''' Label text for new rows; CreateLabel falls back to mLabelDefault when it is empty. The
    ''' LabelText setter renames only labels that still show mLabelDefault.
    ''' </summary>
    Protected mLabelText, mLabelDefault As String
    ''' <summary>
    ''' Label type given to new rows, stored in each label's Name as its integer value.
    ''' </summary>
    Protected mLabelType As Welmero.Device.LabelType
    ''' <summary>
    ''' Mirrored into every label's tbIconMore by the CanEdit setter.
    ''' </summary>
    Protected mCanEdit As Boolean
    ''' <summary>
    ''' True only while the CurrentContact setter is running InitData.
    ''' </summary>
    Protected mIsInitData As Boolean

    ''' <summary>
    ''' Starting text of the custom-label editor. ValidateLabel ignores an entry equal to it.
    ''' </summary>
    Private mLabelEditText As String
    ''' <summary>
    ''' 是否删除过项目
    ''' </summary>
    ''' <remarks></remarks>
    Private mIsItemDeleted As Boolean
#End Region

#Region "Properties"
    ''' <summary>
    ''' 边距
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shadows Property Padding() As System.Windows.Forms.Padding
        Get
            Return MyBase.Padding
        End Get
        Set(ByVal value As System.Windows.Forms.Padding)
            MyBase.Padding = value
            ' Re-runs SetLocation so that derived layout picks up the new padding.
            SetLocation()
        End Set
    End Property
    ''' <summary>
    ''' Changing the type does not rebuild the menu. The entries follow the new type only after
    ''' ReloadMenu runs, either directly, through the ContactDB setter, or on a label click while
    ''' the menu is empty.
    ''' </summary>
    Public Overridable Property ItemType() As Welmero.Device.ItemType
        Get
            Return mType
        End Get
        Set(ByVal value As Welmero.Device.ItemType)
            mType = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置标签宽度
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LabelWith() As Integer
        Get
            Return mLabelWidth
        End Get
        Set(ByVal value As Integer)
            ' Zero and negative widths are ignored, and an unchanged value skips the resize.
            If Not value > 0 Then Return

            If mLabelWidth = value Then Return
            mLabelWidth = value
            SetSize()
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置内容宽度
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TextBoxWidth() As Integer
        Get
            Return mTextBoxWidth
        End Get
        Set(ByVal value As Integer)
            ' Same guards as LabelWith in the opposite order, so a non-positive or unchanged width
            ' leaves the layout alone.
            If mTextBoxWidth = value Then Return
            If Not value > 0 Then Return

            mTextBoxWidth = value
            SetSize()
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置内容高度
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ItemHeight() As Integer
        Get
            Return mItemHeight
        End Get
        Set(ByVal value As Integer)
            ' A non-positive or unchanged height is ignored; otherwise every row is resized
            ' through SetSize.
            If Not value > 0 Then Return
            If mItemHeight = value Then Return

            mItemHeight = value
            SetSize()
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置标签与内容之间的水平距离
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SpaceWidth() As Integer
        Get
            Return mSpaceWidth
        End Get
        Set(ByVal value As Integer)
            ' A spacing change only needs the rows moved, so SetLocation runs instead of SetSize.
            If Not value > 0 Then Return
            If mSpaceWidth = value Then Return

            mSpaceWidth = value
            SetLocation()
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置项与项之间的行距
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SpaceHeight() As Integer
        Get
            Return mSpaceHeight
        End Get
        Set(ByVal value As Integer)
            If Not value > 0 Then Return
            If mSpaceHeight = value Then Return

            mSpaceHeight = value
            SetLocation()
        End Set
    End Property
    Public Property ContactDB() As Welmero.Device.iPhoneContact
        Get
            Return mContactDB
        End Get
        Set(ByVal value As Welmero.Device.iPhoneContact)
            ' Nothing is accepted here, and the rebuilt menu then falls back to enum names with no
            ' custom labels.
            mContactDB = value
            ' Rebuilding the menu makes the system label names and custom labels come from the new
            ' database.
            ReloadMenu()
        End Set
    End Property
    Public Property CurrentContact() As Welmero.Device.Contact
        Get
            Return mCurrentContact
        End Get
        Set(ByVal value As Welmero.Device.Contact)
            ' Nothing is ignored, leaving the previous contact and its rows in place.
            If value Is Nothing Then Return
            mCurrentContact = value

            ' The flag brackets InitData so that it is True only while the rows are being filled
            ' from the contact.
            mIsInitData = True
            InitData()
            mIsInitData = False
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置标签文本（默认为电话）
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LabelText() As String
        Get
            Return mLabelText
        End Get
        Set(ByVal value As String)
            ' Null or empty text is ignored, so this setter never blanks a label.
            If String.IsNullOrEmpty(value) Then Return
            mLabelText = value

            ' Only labels still showing the default text are renamed. For example, with default
            ' "A" and new text "B", a row labelled "A" becomes "B" while a row labelled "C" keeps
            ' its text.
            For Each dicItem As Dictionary(Of ControlType, Control) In mDicKeyValues.Values
                Dim button As Welmero.Components.tbButton = dicItem(ControlType.Label)
                If button.Text = mLabelDefault Then
                    button.Text = mLabelText
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置标签类型
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LabelType() As Welmero.Device.LabelType
        Get
            Return mLabelType
        End Get
        Set(ByVal value As Welmero.Device.LabelType)
            If mLabelType = value Then Return

            ' Every label's Name is rewritten, and Save and CheckChanged read the label type from
            ' that Name. As a result, per-row types loaded from the contact are replaced by this
            ' single type.
            mLabelType = value
            For Each dicItem As Dictionary(Of ControlType, Control) In mDicKeyValues.Values
                Dim label As Welmero.Components.tbButton = dicItem(ControlType.Label)
                label.Name = CInt(mLabelType).ToString
            Next
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置是否可以编辑
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CanEdit() As Boolean
        Get
            Return mCanEdit
        End Get
        Set(ByVal value As Boolean)
            If mCanEdit = value Then Return
            mCanEdit = value

            ' Each label's more-icon follows the edit flag.
            For Each dicItem As Dictionary(Of ControlType, Control) In mDicKeyValues.Values
                Dim label As Welmero.Components.tbButton = dicItem(ControlType.Label)
                label.tbIconMore = value
            Next
        End Set
    End Property
    Public Property LabelEditText() As String
        Get
            Return mLabelEditText
        End Get
        Set(ByVal value As String)
            mLabelEditText = value
        End Set
    End Property
#End Region

#Region "Create Control"
    ''' <summary>
    ''' 初始化变量
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub InitVariable()
        ' Default size before any rows exist. Phone is the starting type, so the phone menu and
        ' phone delete rules apply until ItemType changes.
        Size = New Size(350, 32)
        mType = Welmero.Device.ItemType.Phone
    End Sub

#Region "Create Event"
    ''' <summary>
    ''' 内容改变事件
    ''' </summary>
    ''' <param name="sender">控件对象</param>
    ''' <param name="e">参数</param>
    ''' <remarks></remarks>
    Protected Sub OnValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Lets derived classes forward changes in their content controls through the public
        ' ValueChanged event.
        RaiseEvent ValueChanged(sender, e)
    End Sub
#End Region
#End Region

#Region "Click Event"
#Region "Label"
    ''' <summary>
    ''' 菜单是否已加载
    ''' </summary>
    ''' <remarks></remarks>
    Private mMenuIsLoaded As Boolean

    ''' <summary>
    ''' 当标签下拉菜单显示时
    ''' </summary>
    ''' <param name="sender">控件对象</param>
    ''' <param name="e">参数</param>
    ''' <remarks></remarks>
    Private Sub OnLabelMenuShown(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' InitMenuStrip is raised only the first time the menu shows after each ReloadMenu,
        ' because ReloadMenu clears the flag.
        If mMenuIsLoaded Then Return

        ' 载入菜单
        mMenuIsLoaded = True
        RaiseEvent InitMenuStrip(sender, e)
    End Sub

    ''' <summary>
    '''  分类菜单项点击
    ''' </summary>
    ''' <param name="sender">菜单项</param>
    ''' <param name="e">参数</param>
    ''' <remarks></remarks>
    Private Sub OnLabelMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim item As Welmero.Components.tbButton
        Dim menuItem As ToolStripMenuItem = sender
        ' Each menu item's Tag holds its LabelType, set in CreateLabelMenuItem.
        Dim type As Welmero.Device.LabelType = menuItem.Tag

        ' The target is the row whose label opened the menu, as recorded in OnLabel_Click.
        item = mDicKeyValues(mCurrentSelectLabelIndex)(ControlType.Label)

        ' A normal entry copies its text and type number onto the row's label and raises
        ' LabelChanged as a modification. The add-custom entry instead opens the inline editor
        ' over that label, and the label changes only if ValidateLabel later accepts the typed
        ' text.
        If type <> Welmero.Device.LabelType.LabelAddCustom Then
            ' 设置标签名称
            item.tbText = menuItem.Text

            ' 设置标签
            item.Name = CInt(menuItem.Tag).ToString

            ' 回调函数
            RaiseEvent LabelChanged(Me, New LabelEventArgs(menuItem.Text, LabelOperate.Mod))
        Else
            ' 编辑自定义标签
            InitLabelTextBox(item)
        End If
    End Sub

    ''' <summary>
    ''' 创建标签菜单项
    ''' </summary>
    ''' <param name="type">标签类型</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CreateLabelMenuItem(ByVal type As Welmero.Device.LabelType) As ToolStripItem
        ' The enum name serves as the item's Name and as its fallback text when ContactDB has no
        ' display name for the type.
        Return CreateLabelMenuItem(type, type.ToString)
    End Function
    ''' <summary>
    ''' 创建标签菜单项。如果 contactdb 含有菜单名称，则菜单名称从 contactdb 中获取，否则使用默认名称。
    ''' </summary>
    ''' <param name="type">标签类型</param>
    ''' <param name="strLabel">标签名称</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CreateLabelMenuItem(ByVal type As Welmero.Device.LabelType, ByVal strLabel As String) As ToolStripItem
        Dim item As New ToolStripMenuItem
        item.Name = strLabel
        item.Tag = type
        ' The display text prefers the name from ContactDB.SystemLabels. With no database, or no
        ' entry for the type, strLabel is shown.
        If Not mContactDB Is Nothing AndAlso mContactDB.SystemLabels.ContainsKey(type) Then
            item.Text = mContactDB.SystemLabels.Item(type)
        Else
            item.Text = strLabel
        End If

        ' Removing before adding keeps OnLabelMenu_Click attached no more than once.
        RemoveHandler item.Click, AddressOf OnLabelMenu_Click
        AddHandler item.Click, AddressOf OnLabelMenu_Click
        Return item
    End Function

    ''' <summary>
    ''' 添加自定义标签菜单
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReplaceLabelMenu()
        ' No database, or a database with no custom labels, adds nothing, not even the separator.
        If mContactDB Is Nothing Then Return
        If mContactDB.CustomLabels.Count <= 0 Then Return

        ' All custom entries share the LabelCustom type, which is why OnLabel_Click tells them
        ' apart by text.
        mMenu.Items.Add(New ToolStripSeparator())
        For Each labelItem As String In mContactDB.CustomLabels
            mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelCustom, labelItem))
        Next
    End Sub

    ''' <summary>
    ''' 标签点击，显示标签菜单
    ''' </summary>
    ''' <param name="sender">标签控件</param>
    ''' <param name="e">参数</param>
    ''' <remarks></remarks>
    Protected Sub OnLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Builds the menu on first use if nothing has filled it yet.
        If mMenu.Items.Count = 0 Then
            ReloadMenu()
        End If

        ' Val reads the type number from the label's Name; a Name that is not numeric gives 0.
        Dim type As Welmero.Device.LabelType = CInt(Val(CType(sender, Control).Name))
        Dim strText As String = CType(sender, Welmero.Components.tbButton).Text

        ' 选中当前标签对应的菜单项
        For Each item As ToolStripItem In mMenu.Items
            ' Separators are skipped, since only menu items carry a type in their Tag.
            If Not TypeOf item Is ToolStripMenuItem Then Continue For

            Dim menuItem As ToolStripMenuItem = item
            Dim menuType As Welmero.Device.LabelType = CInt(menuItem.Tag)
            ' Custom entries are matched by text, and other entries by type. For example, a label
            ' with Name "5" checks the item tagged 5. A custom label reading "Gym" checks only the
            ' custom item whose text is "Gym", and no typed item, because its own type is
            ' LabelCustom.
            If menuType = Welmero.Device.LabelType.LabelCustom Then
                menuItem.Checked = (strText = menuItem.Text)
            Else
                menuItem.Checked = (menuType = type)
            End If
        Next

        ' The row is recorded before the menu shows so that the click handler applies the choice
        ' to this row.
        mCurrentSelectLabelIndex = CInt(CType(sender, Welmero.Components.tbButton).Tag)
        mMenu.Show(CType(sender, Control), New Point(0, CInt(CallByName(sender, "", CallType.Get))))
    End Sub
#Region "TextBox for Edit Label"
    ''' <summary>
    ''' 创建编辑标签对象
    ''' </summary>
    ''' <param name="contactLabel">标签控件</param>
    ''' <remarks></remarks>
    Private Sub InitLabelTextBox(ByVal contactLabel As Control)
        ' The editor is created once and reused. It is added to this panel and brought in front of
        ' the rows so that it covers the label.
        If mLabelTextBox Is Nothing Then
            mLabelTextBox = New Welmero.Components.tbTextBox
            mLabelTextBox.BackColor = Color.White

            RemoveHandler mLabelTextBox.Validating, AddressOf OnLabel_Validating
            AddHandler mLabelTextBox.Validating, AddressOf OnLabel_Validating
            RemoveHandler mLabelTextBox.LostFocus, AddressOf OnLabel_LostFocus
            AddHandler mLabelTextBox.LostFocus, AddressOf OnLabel_LostFocus
            Controls.Add(mLabelTextBox)
            mLabelTextBox.BringToFront()
        End If

        ' Each edit starts from mLabelEditText, takes the label's size and location, and then
        ' takes focus so typing goes straight into it.
        mLabelTextBox.Text = mLabelEditText
        mLabelTextBox.Visible = True

        mLabelTextBox.Size = contactLabel.Size
        mLabelTextBox.Location = contactLabel.Location
        mLabelTextBox.Focus()
    End Sub

    ''' <summary>
    ''' 验证标签
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ValidateLabel(ByVal sender As Welmero.Components.tbTextBox)
        ' The trimmed text is used. Blank input, or input equal to mLabelEditText, leaves the
        ' label unchanged.
        Dim strChange As String = sender.Text.Trim
        If strChange.Length <= 0 Then GoTo RESULT
        If strChange = mLabelEditText Then GoTo RESULT

        ' An accepted entry renames the selected row's label, marks it LabelCustom, and raises
        ' LabelChanged as a new label.
        Dim item As Welmero.Components.tbButton = mDicKeyValues(mCurrentSelectLabelIndex)(ControlType.Label)
        item.Text = strChange
        item.Name = CInt(Welmero.Device.LabelType.LabelCustom).ToString

        Dim agrs As New LabelEventArgs(strChange, LabelOperate.[New])
        RaiseEvent LabelChanged(Me, agrs)
' Every path ends by hiding the editor.
RESULT:
        sender.Visible = False
    End Sub
    ''' <summary>
    ''' Losing focus and validating both run the same check, so the editor closes however the user
    ''' leaves it.
    ''' </summary>
    Protected Sub OnLabel_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        ValidateLabel(sender)
    End Sub
    ''' <summary>
    ''' 验证标签中内容是否合法。用户没有输入或者名称相同的标签不累计。
    ''' </summary>
    ''' <param name="sender">控件对象</param>
    ''' <param name="e">参数</param>
    ''' <remarks></remarks>
    Protected Sub OnLabel_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ValidateLabel(sender)
    End Sub

#End Region
#End Region

#Region "Add Click"
    Protected Sub OnAdd_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The clicked add button hides itself, and AddItem then appends a row after the existing
        ' ones.
        CType(sender, Welmero.Components.tbButton).Visible = False
        AddItem()
    End Sub
#End Region

#Region "Del Click"
    Protected Sub OnDel_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The delete button's Tag holds its row index.
        Dim btnDel As Welmero.Components.tbButton = sender
        Dim index As Integer = CInt(btnDel.Tag)

        ' Any delete makes CheckChanged report a change until InitData or Save clears the flag.
        mIsItemDeleted = True
        ' When this is the last row, the row is deleted first. The whole field panel then removes
        ' itself from its parent and raises FieldChanged with its item type; with no parent, only
        ' the row goes.
        If mDicKeyValues.Count <= 1 Then
            DelItem(index)

            ' 删除整个字段
            If Parent IsNot Nothing Then
                Parent.Controls.Remove(Me)
                RaiseEvent FieldChanged(Me, New FieldEventArgs(mType))
            End If
        Else
            DelItem(index)
        End If

        ' ValueChanged is raised on both paths, whether a row or the whole field was removed.
        RaiseEvent ValueChanged(Me, EventArgs.Empty)
    End Sub
#End Region
#End Region

#Region "Initial Setup"
    ''' <summary>
    ''' Base reset for a row that is kept: the add button is hidden and the delete button shown.
    ''' InitData calls this for each row it keeps.
    ''' </summary>
    Protected Overridable Sub ClearText(ByVal index As Integer)
        mDicKeyValues(index)(ControlType.AddBtn).Visible = False
        mDicKeyValues(index).Item(ControlType.DelBtn).Visible = True
    End Sub

    ''' <summary>
    ''' 设置大小
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub SetSize()

    End Sub
    ''' <summary>
    ''' 设置位置
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub SetLocation()
        ' The parameterless form always asks for a full re-layout.
        SetLocation(True)
    End Sub
    ''' <summary>
    ''' 设置位置
    ''' </summary>
    ''' <param name="blnLayout">是否重新排版</param>
    ''' <remarks></remarks>
    Protected Overridable Sub SetLocation(ByVal blnLayout As Boolean)

    End Sub

    ''' <summary>
    ''' 根据索引创建标签
    ''' </summary>
    ''' <param name="index">标志索引</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overridable Function CreateLabel(ByVal index As Integer) As Welmero.Components.tbButton
        ' The label's Name holds the type number and its Tag the row index. The menu handlers,
        ' SaveText, SaveIM, SaveAddress, SaveDate and the Check methods read both values back.
        Dim item As New Welmero.Components.tbButton()
        item.Name = CInt(mLabelType).ToString
        item.Tag = index
        item.Size = New Size(mLabelWidth, mItemHeight)

        ' IIf evaluates both branches, so mLabelText must not be Nothing here; empty text falls
        ' back to mLabelDefault.
        Dim text As String = IIf(mLabelText.Length = 0, mLabelDefault, mLabelText)
        item.Text = text
        item.tbSplit = ""
        item.tbIconMore = True
        item.tbTextColor = Color.Black
        item.tbImageMouseDown = My.Resources.contact_btn_down
        item.tbImageMouseHover = My.Resources.contact_btn_hover
        item.tbTextAlign = ContentAlignment.MiddleRight

        RemoveHandler item.Click, AddressOf OnLabel_Click
        AddHandler item.Click, AddressOf OnLabel_Click
        Me.Controls.Add(item)
        Return item
    End Function
    ''' <summary>
    ''' 设置标签文本
    ''' </summary>
    ''' <param name="index">索引</param>
    ''' <param name="type">标签值</param>
    ''' <remarks></remarks>
    Protected Overridable Sub SetLabelText(ByVal index As Integer, ByVal strText As String, ByVal type As Welmero.Device.LabelType, ByVal strKey As String)
        Dim labelItem As Welmero.Components.tbButton
        ' For types other than LabelCustom, LabelChanged is raised as Load before the label is
        ' set. The label then takes Type and Label from the event arguments, so a handler can
        ' substitute the display text or type. Custom labels skip the event and keep strText and
        ' type as given.
        Dim agrs As LabelEventArgs = New LabelEventArgs(strText, LabelOperate.Load, type)

        If type <> Welmero.Device.LabelType.LabelCustom Then
            RaiseEvent LabelChanged(Me, agrs)
        End If

        labelItem = mDicKeyValues(index).Item(ControlType.Label)
        labelItem.Name = CInt(agrs.Type).ToString
        labelItem.Text = agrs.Label
        ' The delete button's Name stores the data key, which links the row to its contact item
        ' for DelItem, Save and CheckChanged.
        mDicKeyValues(index).Item(ControlType.DelBtn).Name = strKey
    End Sub

    ''' <summary>
    ''' 根据索引创建添加按钮
    ''' </summary>
    ''' <param name="index">标志索引</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overridable Function CreateAddBtn(ByVal index As Integer) As Welmero.Components.tbButton
        Dim item As New Welmero.Components.tbButton()
        item.Tag = index
        item.tbBackgroundImage = My.Resources.contact_btn_3_add
        item.tbBackgroundImageState = Welmero.Components.ImageState.Down
        ' Created hidden, so ClearText, InitAddress or derived code decides when it shows.
        item.Visible = False
        RemoveHandler item.Click, AddressOf OnAdd_Click
        AddHandler item.Click, AddressOf OnAdd_Click
        Controls.Add(item)
        Return item
    End Function
    ''' <summary>
    ''' 根据索引创建删除按钮
    ''' </summary>
    ''' <param name="index">标志索引</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overridable Function CreateDelBtn(ByVal index As Integer) As Welmero.Components.tbButton
        Dim item As New Welmero.Components.tbButton()
        item.Tag = index
        item.tbBackgroundImage = My.Resources.contact_btn_3_del
        item.tbBackgroundImageState = Welmero.Components.ImageState.Down
        ' Created hidden, so ClearText, AutoNewItem, InitAddress or DelItem decide when it shows.
        item.Visible = False
        RemoveHandler item.Click, AddressOf OnDel_Click
        AddHandler item.Click, AddressOf OnDel_Click
        Controls.Add(item)

        Return item
    End Function

    ''' <summary>
    ''' 初始化控件数组
    ''' </summary>
    ''' <param name="index">标识索引</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overridable Function CreateDictionary(ByVal index As Integer) As Dictionary(Of ControlType, Control)
        ' Every row starts with these three controls; the content controls that the Init, Save and
        ' Check methods read come from derived classes.
        Dim ht As New Dictionary(Of ControlType, Control)
        ht.Add(ControlType.Label, CreateLabel(index))
        ht.Add(ControlType.AddBtn, CreateAddBtn(index))
        ht.Add(ControlType.DelBtn, CreateDelBtn(index))
        Return ht
    End Function
    ''' <summary>
    ''' Shows the delete button of the given row, then appends a fresh row after it.
    ''' </summary>
    Protected Overridable Sub AutoNewItem(ByVal index As Integer)
        Dim dicItem As Dictionary(Of ControlType, Control) = mDicKeyValues(index)
        Dim btnDel As Welmero.Components.tbButton = dicItem(ControlType.DelBtn)

        ' 设置删除按钮可见
        btnDel.Visible = True

        ' 添加新项目
        AddItem()
    End Sub
    Protected Overridable Sub AddItem()
        ' Indexes go up by one per call. For example, with rows 1 and 2, deleting 2 and then
        ' adding a row gives row 3, not 2 again.
        mIndex += 1
        Dim dicControls As Dictionary(Of ControlType, Control) = CreateDictionary(mIndex)
        mDicKeyValues(mIndex) = dicControls
        mListKeys.Add(mIndex)

        mMaxIndex = mIndex
        SetSize()
        ' Scrolls this panel to the new label, then asks a scrollable parent to scroll this panel
        ' into view.
        ScrollControlIntoView(dicControls.Item(ControlType.Label))

        ' 向上滚动
        If Parent Is Nothing Then Return
        If TypeOf Parent Is ScrollableControl Then
            Dim c As ScrollableControl = CType(Parent, ScrollableControl)
            c.ScrollControlIntoView(Me)
        End If
    End Sub

    ''' <summary>
    ''' 设置项目状态为删除状态
    ''' </summary>
    ''' <param name="strKey">项目键</param>
    ''' <param name="list">项目集合</param>
    ''' <remarks></remarks>
    Protected Sub SetItemChangeType(ByVal strKey As String, ByVal list As Object)
        ' Only the first item whose Key matches is marked; a key with no match changes nothing.
        ' The list parameter is typed Object so that each of the contact's lists can pass through,
        ' but every element must be a BaseItem.
        For Each item As Welmero.Device.BaseItem In CType(list, IEnumerable)
            If item.Key <> strKey Then Continue For

            item.ChangeType = Welmero.Device.ChangeType.Deleted
            Exit For
        Next
    End Sub

    Protected Overridable Sub DelItem(ByVal index As Integer)
        ' An unknown index skips the removal but still runs the delete-button and layout steps
        ' below.
        If Not mDicKeyValues.ContainsKey(index) Then GoTo RESULT

        Dim dicItem As Dictionary(Of ControlType, Control) = mDicKeyValues(index)
        Dim btnDel As Welmero.Components.tbButton = dicItem.Item(ControlType.DelBtn)
        ' The stored item keyed by the row's delete button is marked Deleted in the list matching
        ' mType. Birthday and Note have no list here, so for those types only the controls go.
        Select Case mType
            Case Welmero.Device.ItemType.Address
                SetItemChangeType(btnDel.Name, mCurrentContact.Addresses)
            Case Welmero.Device.ItemType.Anniversary
                SetItemChangeType(btnDel.Name, mCurrentContact.Dates)
            Case Welmero.Device.ItemType.Email
                SetItemChangeType(btnDel.Name, mCurrentContact.Emails)
            Case Welmero.Device.ItemType.IM
                SetItemChangeType(btnDel.Name, mCurrentContact.IMs)
            Case Welmero.Device.ItemType.Phone
                SetItemChangeType(btnDel.Name, mCurrentContact.PhoneNumbers)
            Case Welmero.Device.ItemType.HomePage
                SetItemChangeType(btnDel.Name, mCurrentContact.URLs)
            Case Welmero.Device.ItemType.Related
                SetItemChangeType(btnDel.Name, mCurrentContact.Relateds)
        End Select

        ' 删除控件
        For Each control As Control In dicItem.Values
            Controls.Remove(control)
            control.Dispose()
        Next
        mDicKeyValues.Remove(index)
        mListKeys.Remove(index)

RESULT:
        ' With one row left, fields other than Phone and Email show its delete button. Clicking it
        ' then removes the whole field through OnDel_Click.
        If mListKeys.Count = 1 AndAlso mType <> Welmero.Device.ItemType.Phone AndAlso mType <> Welmero.Device.ItemType.Email Then
            ' 设置剩余项目删除按钮可见
            mDicKeyValues(mListKeys(0))(ControlType.DelBtn).Visible = True
        End If

        SetLocation()
    End Sub

#End Region

#Region "Layout"
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        ' Width is clamped first and the method returns, because assigning Size raises another
        ' resize, and that call checks the height.
        If Width < mMinWidth Then
            Size = New Size(mMinWidth, Height)
            Return
        End If

        If Height < mMinHeight Then
            Size = New Size(Width, mMinHeight)
        End If
    End Sub
#End Region

#Region "Dispose"
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' Errors while disposing are swallowed so that base disposal always runs.
            Try
                If Not mMenu Is Nothing Then
                    mMenu.Items.Clear()
                    mMenu.Dispose()
                End If

                If Not mLabelTextBox Is Nothing Then
                    mLabelTextBox.Dispose()
                End If

                For Each dicEles As Dictionary(Of ControlType, Control) In mDicKeyValues.Values
                    For Each ele As Control In dicEles.Values
                        ele.Dispose()
                    Next

                    dicEles.Clear()
                Next

                mDicKeyValues.Clear()
                mListKeys.Clear()
            Catch ex As Exception
            End Try
        End If

        MyBase.Dispose(disposing)
    End Sub
#End Region

#Region "Toolbar"
    Public Sub ReloadMenu()
        ' Clearing the flag makes the next menu show raise InitMenuStrip again.
        mMenuIsLoaded = False

        mMenu.Items.Clear()
        ' Each type lists its system labels, then any custom labels behind their own separator,
        ' then a separator and the add-custom entry. Birthday gets only its single label, and Note
        ' or an unlisted type leaves the menu empty. For example, Phone with two custom labels
        ' gives nine system items, a separator, two custom items, a separator and the add-custom
        ' item: 14 entries.
        Select Case Me.mType
            Case Welmero.Device.ItemType.Address, Welmero.Device.ItemType.IM, Welmero.Device.ItemType.Email
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelHome))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelWork))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelOther))
                ReplaceLabelMenu()
                mMenu.Items.Add(New ToolStripSeparator())
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelAddCustom))
            Case Welmero.Device.ItemType.HomePage
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelHomePage))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelHome))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelWork))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelOther))
                ReplaceLabelMenu()
                mMenu.Items.Add(New ToolStripSeparator())
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelAddCustom))
            Case Welmero.Device.ItemType.Birthday
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelBirthday))
            Case Welmero.Device.ItemType.Anniversary
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelAnniversary))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelOther))
                ReplaceLabelMenu()
                mMenu.Items.Add(New ToolStripSeparator())
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelAddCustom))
            Case Welmero.Device.ItemType.Related
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelFather))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelMother))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelParent))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelBrother))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelSister))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelChild))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelFriend))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelSpouse))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelPartner))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelAssistant))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelManager))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelOther))
                ReplaceLabelMenu()
                mMenu.Items.Add(New ToolStripSeparator())
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelAddCustom))
            Case Welmero.Device.ItemType.Phone
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelMobile))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelIPhone))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelHome))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelWork))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelMain))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelHomeFax))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelWorkFax))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelPager))
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelOther))
                ReplaceLabelMenu()
                mMenu.Items.Add(New ToolStripSeparator())
                mMenu.Items.Add(CreateLabelMenuItem(Welmero.Device.LabelType.LabelAddCustom))
        End Select
    End Sub
#End Region

#Region "Initialize Items"
    ''' <summary>
    ''' 初始化文本项目
    ''' </summary>
    ''' <param name="list">项目数据源</param>
    ''' <remarks></remarks>
    Protected Sub InitText(ByRef list As List(Of Welmero.Device.ContactItem))
        ' The first item goes to the row at mListKeys(0) and each later item to the row at the end
        ' of mListKeys. Each fills the label and key through SetLabelText and the TextBox with the
        ' item's value; no rows are added here.
        Dim blnFirst As Boolean = True
        Dim index As Integer

        For Each info As Welmero.Device.ContactItem In list
            If blnFirst Then
                index = mListKeys(0)
                blnFirst = False
            Else
                index = mListKeys(mListKeys.Count - 1)
            End If

            SetLabelText(index, info.Label, info.LabelType, info.Key)
            mDicKeyValues(index).Item(ControlType.TextBox).Text = info.Value
        Next
    End Sub
    ''' <summary>
    ''' 初始化 IM 项目
    ''' </summary>
    ''' <param name="list">项目数据源</param>
    ''' <remarks></remarks>
    Protected Sub InitIM(ByRef list As List(Of Welmero.Device.IMItem))
        Dim index As Integer
        Dim idx As Integer
        Dim combo As ComboBox
        Dim value As Integer

        index = 0
        For Each info As Welmero.Device.IMItem In list
            index += 1
            ' A row is appended whenever the items outnumber the rows, and the item is then
            ' written to the last row.
            If index > mListKeys.Count Then AddItem()

            idx = mListKeys(mListKeys.Count - 1)
            SetLabelText(idx, info.Label, info.LabelType, info.Key)

            CType(mDicKeyValues(idx).Item(ControlType.TextBox), Welmero.Components.tbTextBox).Text = info.Value

            combo = CType(mDicKeyValues(idx).Item(ControlType.ComboBox), ComboBox)
            ' IMType is used as the combo index, capped at the last entry; for example, 12 with 10
            ' entries selects index 9.
            value = info.IMType
            If value > combo.Items.Count - 1 Then
                value = combo.Items.Count - 1
            End If

            combo.SelectedIndex = value
        Next
    End Sub
    ''' <summary>
    ''' 初始化地址项目
    ''' </summary>
    ''' <param name="list">项目数据源</param>
    ''' <remarks></remarks>
    Protected Sub InitAddress(ByRef list As List(Of Welmero.Device.AddressItem))
        Dim index, key As Integer
        Dim dicItem As Dictionary(Of ControlType, Control)
        Dim textBox As Welmero.Components.tbTextBox

        index = 0
        ' Addresses are matched to rows by position: the nth address fills the nth row, and a row
        ' is appended when there are more addresses than rows. For example, three addresses and
        ' two rows add one row for the third.
        For Each addrItem As Welmero.Device.AddressItem In mCurrentContact.Addresses
            index += 1
            If index > mListKeys.Count Then
                AddItem()
            End If

            key = mListKeys(index - 1)
            SetLabelText(key, addrItem.Label, addrItem.LabelType, addrItem.Key)
            dicItem = mDicKeyValues(key)

            textBox = dicItem(ControlType.TextBox)
            textBox.Text = addrItem.Street.Replace("", "").Replace("", "")

            textBox = dicItem(ControlType.City)
            textBox.Text = addrItem.City

            textBox = dicItem(ControlType.Province)
            textBox.Text = addrItem.Province

            textBox = dicItem(ControlType.PostalCode)
            textBox.Text = addrItem.PostalCode

            textBox = dicItem(ControlType.Country)
            textBox.Text = addrItem.Country

            ' 设置删除按钮的可见
            If index = Me.mCurrentContact.Addresses.Count Then
                dicItem(ControlType.DelBtn).Visible = True
                dicItem(ControlType.AddBtn).Visible = True
            Else
                dicItem(ControlType.DelBtn).Visible = True
            End If
        Next
    End Sub
    ''' <summary>
    ''' 初始化日期项目
    ''' </summary>
    ''' <param name="list">项目数据源</param>
    ''' <remarks></remarks>
    Protected Sub InitDate(ByRef list As List(Of Welmero.Device.ContactItem))
        Dim blnFirst As Boolean = True
        Dim index As Integer

        For Each info As Welmero.Device.ContactItem In list
            ' As in InitText, the first date fills the first row and each later date fills the
            ' last row.
            index = mListKeys.Item(mListKeys.Count - 1)
            If blnFirst Then
                index = mListKeys(0)
                blnFirst = False
            End If

            SetLabelText(index, info.Label, info.LabelType, info.Key)

            Dim ctrDate As DateTimePicker = mDicKeyValues(index)(ControlType.DateTimePicker)
            ' CDate parses the stored string, and the raw string is kept in AccessibleDescription.
            ' SaveDate and CheckDate take that string as the sign that the row holds a date.
            ctrDate.Value = CDate(info.Value)
            ctrDate.AccessibleDescription = info.Value
        Next
    End Sub

    ''' <summary>
    ''' 初始化显示的数据
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub InitData()
        Dim count As Integer
        Dim indexs() As Integer
        Dim min, max, i As Integer
        Dim ct As Welmero.Device.Contact

        ' Loading discards any earlier delete flag.
        mIsItemDeleted = False
        ' count is how many existing rows to keep. It is two normally, and one for Note, when
        ' fewer than two rows exist, or when the contact has no entries of this type.
        count = 2

        ' 必须有个可以添加
        If mType = Welmero.Device.ItemType.Note Then
            count = 1
        ElseIf mListKeys.Count < 2 Then
            count = 1
        End If

        Select Case mType
            Case Welmero.Device.ItemType.Address
                If mCurrentContact.Addresses.Count = 0 Then count = 1
            Case Welmero.Device.ItemType.IM
                If mCurrentContact.IMs.Count = 0 Then count = 1
            Case Welmero.Device.ItemType.Email
                If mCurrentContact.Emails.Count = 0 Then count = 1
            Case Welmero.Device.ItemType.Phone
                If mCurrentContact.PhoneNumbers.Count = 0 Then count = 1
            Case Welmero.Device.ItemType.HomePage
                If mCurrentContact.URLs.Count = 0 Then count = 1
            Case Welmero.Device.ItemType.Anniversary
                If mCurrentContact.Dates.Count = 0 Then count = 1
        End Select

        ' 删除从 count + 1 的控件
        indexs = mListKeys.ToArray
        max = indexs.Length - 1
        min = count
        For i = max To min Step -1
            DelItem(indexs(i))
        Next

        ' The kept rows are reset with ClearText. At least one row must exist before InitData,
        ' since position 0 of the snapshot is read.
        For i = 0 To count - 1
            ClearText(indexs(i))
        Next

        ct = mCurrentContact
        ' The comparers reorder the contact's own lists in place before the rows are filled.
        Select Case mType
            Case Welmero.Device.ItemType.IM
                ct.IMs.Sort(New Welmero.Device.IMItemComparer)
                InitIM(ct.IMs)
            Case Welmero.Device.ItemType.Birthday
                ' Birthday gets the default label, and the picker keeps its current value when the
                ' contact's birthday is Date.MinValue.
                SetLabelText(mListKeys(mListKeys.Count - 1), mLabelDefault, Welmero.Device.LabelType.LabelBirthday, "")
                If mCurrentContact.Birthday <> Date.MinValue Then
                    CType(mDicKeyValues(mListKeys(0))(ControlType.DateTimePicker), DateTimePicker).Value = mCurrentContact.Birthday
                End If
            Case Welmero.Device.ItemType.Phone
                ct.PhoneNumbers.Sort(New Welmero.Device.ContactItemComparer)
                InitText(ct.PhoneNumbers)
            Case Welmero.Device.ItemType.HomePage
                ct.URLs.Sort(New Welmero.Device.ContactItemComparer)
                InitText(ct.URLs)
            Case Welmero.Device.ItemType.Related
                ct.Relateds.Sort(New Welmero.Device.ContactItemComparer)
                InitText(ct.Relateds)
            Case Welmero.Device.ItemType.Email
                ct.Emails.Sort(New Welmero.Device.ContactItemComparer)
                InitText(ct.Emails)
            Case Welmero.Device.ItemType.Address
                ct.Addresses.Sort(New Welmero.Device.AddressItemComparer)
                InitAddress(ct.Addresses)
            Case Welmero.Device.ItemType.Anniversary
                ct.Dates.Sort(New Welmero.Device.ContactItemComparer)
                InitDate(ct.Dates)
            Case Welmero.Device.ItemType.Note
                ' The note goes into the first row's text box as is.
                CType(mDicKeyValues(mListKeys(0))(ControlType.TextBox), Welmero.Components.tbTextBox).Text = mCurrentContact.Notes
        End Select
    End Sub
#End Region

#Region "Save The Data"
    ''' <summary>
    ''' 保存文本项目
    ''' </summary>
    ''' <param name="list">源数据项目</param>
    ''' <remarks></remarks>
    Protected Sub SaveText(ByRef list As List(Of Welmero.Device.ContactItem))
        Dim item As Welmero.Device.ContactItem

        ' Rows are visited in mListKeys order and matched to stored items by the key in the delete
        ' button's Name.
        For Each index As Integer In mListKeys
            Dim dicitem As Dictionary(Of ControlType, Control)
            Dim textbox As Welmero.Components.tbTextBox
            Dim btnLabel, btnDel As Welmero.Components.tbButton
            Dim infoTemp As Welmero.Device.ContactItem

            dicitem = mDicKeyValues(index)
            textbox = dicitem(ControlType.TextBox)
            btnLabel = dicitem(ControlType.Label)
            btnDel = dicitem(ControlType.DelBtn)

            infoTemp = Nothing
            For Each item In list
                If btnDel.Name = item.Key Then
                    infoTemp = item
                    Exit For
                End If
            Next

            ' A blank row marks its stored item Deleted; a blank row with no stored item adds
            ' nothing.
            If textbox.Text.Trim.Length = 0 Then
                If Not infoTemp Is Nothing Then
                    infoTemp.ChangeType = Welmero.Device.ChangeType.Deleted
                End If
            Else
                ' A filled row with no stored item becomes a new Added item linked to its delete
                ' button. The button's Name then takes the new item's key, so later saves and
                ' checks find it.
                If infoTemp Is Nothing Then
                    infoTemp = New Welmero.Device.ContactItem()
                    infoTemp.ChangeType = Welmero.Device.ChangeType.Added
                    infoTemp.Control = btnDel
                    btnDel.Name = infoTemp.Key
                Else
                    ' An existing item whose value and label type both match is left untouched;
                    ' otherwise it is marked Modify.
                    If textbox.Text = infoTemp.Value AndAlso CInt(btnLabel.Name) = infoTemp.LabelType Then Continue For
                    infoTemp.ChangeType = Welmero.Device.ChangeType.Modify
                End If

                infoTemp.Value = textbox.Text
                infoTemp.LabelType = btnLabel.Name
                ' Label text is stored only for the custom and iPhone types; other types keep just
                ' their type number.
                If infoTemp.LabelType = Welmero.Device.LabelType.LabelCustom OrElse infoTemp.LabelType = Welmero.Device.LabelType.LabelIPhone Then
                    infoTemp.Label = btnLabel.Text
                End If

                ' Only new items are appended, since modified and deleted items are already in the
                ' list.
                If infoTemp.ChangeType = Welmero.Device.ChangeType.Added Then list.Add(infoTemp)
            End If
        Next
    End Sub

    ''' <summary>
    ''' 根据文本获取 IM 类型
    ''' </summary>
    ''' <param name="strText">文本</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function GetIMType(ByVal strText As Object) As Welmero.Device.IMType
        ' Maps the IM combo's text to an IMType. Text outside these ten returns Nothing, which for
        ' an enum is its zero value.
        Select Case strText
            Case "QQ"
                Return Welmero.Device.IMType.QQ
            Case "Google Talk"
                Return Welmero.Device.IMType.GOOGLE_TALK
            Case "Microsoft Live"
                Return Welmero.Device.IMType.MS_LIVE
            Case "Yahoo"
                Return Welmero.Device.IMType.YAHOO
            Case "Skype"
                Return Welmero.Device.IMType.SKYPE
            Case "ICQ"
                Return Welmero.Device.IMType.ICQ
            Case "Jabber"
                Return Welmero.Device.IMType.JABBER
            Case "Aim"
                Return Welmero.Device.IMType.AIM
            Case "MSN"
                Return Welmero.Device.IMType.MSN
            Case "Other"
                Return Welmero.Device.IMType.Other
        End Select

        Return Nothing
    End Function
    ''' <summary>
    ''' 保存 IM 项目
    ''' </summary>
    ''' <param name="list">源数据项目</param>
    ''' <remarks></remarks>
    Protected Sub SaveIM(ByRef list As List(Of Welmero.Device.IMItem))
        For Each index As Integer In mListKeys
            Dim dicitem As Dictionary(Of ControlType, Control)
            Dim textbox As Welmero.Components.tbTextBox
            Dim btnLabel, btnDel As Welmero.Components.tbButton
            Dim combo As ComboBox
            Dim item, infoTemp As Welmero.Device.IMItem

            dicitem = mDicKeyValues(index)
            textbox = dicitem(ControlType.TextBox)
            btnLabel = dicitem(ControlType.Label)
            btnDel = dicitem(ControlType.DelBtn)
            combo = dicitem(ControlType.ComboBox)

            infoTemp = Nothing
            For Each item In list
                If btnDel.Name = item.Key Then
                    infoTemp = item
                    Exit For
                End If
            Next

            ' Same blank, new and unchanged rules as SaveText, with the IM type read from the
            ' combo text.
            If textbox.Text.Trim.Length = 0 Then
                If Not infoTemp Is Nothing Then
                    infoTemp.ChangeType = Welmero.Device.ChangeType.Deleted
                End If
            Else
                If infoTemp Is Nothing Then
                    infoTemp = New Welmero.Device.IMItem()
                    infoTemp.ChangeType = Welmero.Device.ChangeType.Added
                    infoTemp.Control = btnDel
                    btnDel.Name = infoTemp.Key
                Else
                    ' An IM row also counts as changed when the combo's IM type differs from the
                    ' stored one.
                    If textbox.Text = infoTemp.Value AndAlso CInt(btnLabel.Name) = infoTemp.LabelType AndAlso infoTemp.IMType = GetIMType(combo.Text) Then Continue For
                    infoTemp.ChangeType = Welmero.Device.ChangeType.Modify
                End If

                infoTemp.Value = CStr(textbox.Text)
                infoTemp.LabelType = CInt(btnLabel.Name)
                infoTemp.IMType = GetIMType(combo.Text)
                If infoTemp.LabelType = Welmero.Device.LabelType.LabelCustom OrElse infoTemp.LabelType = Welmero.Device.LabelType.LabelIPhone Then
                    infoTemp.Label = btnLabel.Text
                End If

                If infoTemp.ChangeType = Welmero.Device.ChangeType.Added Then list.Add(infoTemp)
            End If
        Next
    End Sub
    ''' <summary>
    ''' 保存地址项目
    ''' </summary>
    ''' <param name="list">源数据项目</param>
    ''' <remarks></remarks>
    Protected Sub SaveAddress(ByRef list As List(Of Welmero.Device.AddressItem))
        Dim item As Welmero.Device.AddressItem

        For Each index As Integer In mListKeys
            Dim dicitem As Dictionary(Of ControlType, Control)
            Dim textbox, temp, temp3, temp2, temp4 As Welmero.Components.tbTextBox
            Dim btnLabel, btnDel As Welmero.Components.tbButton
            Dim infoTemp As Welmero.Device.AddressItem

            dicitem = mDicKeyValues(index)
            textbox = dicitem(ControlType.TextBox)
            btnLabel = dicitem(ControlType.Label)
            btnDel = dicitem(ControlType.DelBtn)
            temp = dicitem(ControlType.City)
            temp2 = dicitem(ControlType.Province)
            temp3 = dicitem(ControlType.PostalCode)
            temp4 = dicitem(ControlType.Country)

            infoTemp = Nothing
            For Each item In list
                If btnDel.Name = item.Key Then
                    infoTemp = item
                    Exit For
                End If
            Next

            ' An address row counts as blank only when street, city, province, postal code and
            ' country are all blank.
            If textbox.Text.Trim.Length = 0 AndAlso CStr(temp.Text).Trim.Length = 0 AndAlso temp2.Text.Trim.Length = 0 AndAlso temp3.Text.Trim.Length = 0 AndAlso temp4.Text.Trim.Length = 0 Then
                If Not infoTemp Is Nothing Then
                    infoTemp.ChangeType = Welmero.Device.ChangeType.Deleted
                End If
            Else
                If infoTemp Is Nothing Then
                    infoTemp = New Welmero.Device.AddressItem()
                    infoTemp.ChangeType = Welmero.Device.ChangeType.Added
                    infoTemp.Control = btnDel
                    btnDel.Name = infoTemp.Key
                Else
                    ' Line breaks in the street box and in the stored street are compared as spaces,
                    ' so a multi-line street that matches the stored value counts as unchanged.
                    If textbox.Text.Replace(vbCrLf, " ") = Replace(infoTemp.Street, vbCrLf, " ") AndAlso CInt(btnLabel.Name) = infoTemp.LabelType _
                        AndAlso CStr(temp.Text) = infoTemp.City AndAlso CStr(temp2.Text) = infoTemp.Province _
                        AndAlso CStr(temp3.Text) = infoTemp.PostalCode AndAlso CStr(temp4.Text) = infoTemp.Country Then Continue For
                    infoTemp.ChangeType = Welmero.Device.ChangeType.Modify
                End If

                ' Every part is trimmed on save.
                infoTemp.Street = CStr(textbox.Text).Trim
                infoTemp.City = CStr(temp.Text).Trim
                infoTemp.Province = CStr(temp2.Text).Trim
                infoTemp.PostalCode = CStr(temp3.Text).Trim
                infoTemp.Country = CStr(temp4.Text).Trim
                infoTemp.LabelType = CInt(btnLabel.Name)
                If infoTemp.LabelType = Welmero.Device.LabelType.LabelCustom OrElse infoTemp.LabelType = Welmero.Device.LabelType.LabelIPhone Then
                    infoTemp.Label = btnLabel.Text
                End If

                If infoTemp.ChangeType = Welmero.Device.ChangeType.Added Then list.Add(infoTemp)
            End If
        Next
    End Sub
    ''' <summary>
    ''' 保存日期项目
    ''' </summary>
    ''' <param name="list">源数据项目</param>
    ''' <remarks></remarks>
    Protected Sub SaveDate(ByRef list As List(Of Welmero.Device.ContactItem))
        Dim item As Welmero.Device.ContactItem

        For Each index As Integer In mListKeys
            Dim dicitem As Dictionary(Of ControlType, Control)
            Dim ctrDate As DateTimePicker
            Dim btnLabel, btnDel As Welmero.Components.tbButton
            Dim infoTemp As Welmero.Device.ContactItem
            Dim strValue As String

            dicitem = mDicKeyValues(index)
            ctrDate = dicitem(ControlType.DateTimePicker)
            btnLabel = dicitem(ControlType.Label)
            btnDel = dicitem(ControlType.DelBtn)
            infoTemp = Nothing
            ' The picker value is saved as a yyyy-MM-dd string.
            strValue = ctrDate.Value.ToString("yyyy-MM-dd")

            For Each item In list
                If btnDel.Name = item.Key Then
                    infoTemp = item
                    Exit For
                End If
            Next

            ' An empty AccessibleDescription marks a row with no date, whatever the picker shows;
            ' InitDate sets it when loading.
            If String.IsNullOrEmpty(ctrDate.AccessibleDescription) Then
                If Not infoTemp Is Nothing Then
                    infoTemp.ChangeType = Welmero.Device.ChangeType.Deleted
                End If
            Else
                If infoTemp Is Nothing Then
                    infoTemp = New Welmero.Device.ContactItem()
                    infoTemp.ChangeType = Welmero.Device.ChangeType.Added
                    infoTemp.Control = btnDel
                    btnDel.Name = infoTemp.Key
                Else
                    ' Dates are compared after parsing, so a stored value in another format that
                    ' names the same day counts as unchanged.
                    If CDate(strValue) = CDate(infoTemp.Value) AndAlso CInt(btnLabel.Name) = infoTemp.LabelType Then Continue For
                    infoTemp.ChangeType = Welmero.Device.ChangeType.Modify
                End If

                infoTemp.Value = strValue
                infoTemp.LabelType = CInt(btnLabel.Name)
                If infoTemp.LabelType = Welmero.Device.LabelType.LabelCustom OrElse infoTemp.LabelType = Welmero.Device.LabelType.LabelIPhone Then
                    infoTemp.Label = btnLabel.Text
                End If

                If infoTemp.ChangeType = Welmero.Device.ChangeType.Added Then list.Add(infoTemp)
            End If
        Next
    End Sub

    Public Overridable Sub Save()
        Dim ct As Welmero.Device.Contact

        ' With no contact, nothing is saved.
        If mCurrentContact Is Nothing Then Return

        ct = mCurrentContact
        Select Case mType
            Case Welmero.Device.ItemType.Address
                SaveAddress(ct.Addresses)
            Case Welmero.Device.ItemType.Birthday
                ' Birthday and Note write straight to the contact from the first row.
                mCurrentContact.Birthday = CType(mDicKeyValues(mListKeys(0))(ControlType.DateTimePicker), DateTimePicker).Value
            Case Welmero.Device.ItemType.Anniversary
                SaveDate(ct.Dates)
            Case Welmero.Device.ItemType.Email
                SaveText(ct.Emails)
            Case Welmero.Device.ItemType.Phone
                SaveText(ct.PhoneNumbers)
            Case Welmero.Device.ItemType.Related
                SaveText(ct.Relateds)
            Case Welmero.Device.ItemType.HomePage
                SaveText(ct.URLs)
            Case Welmero.Device.ItemType.IM
                SaveIM(ct.IMs)
            Case Welmero.Device.ItemType.Note
                ct.Notes = CType(mDicKeyValues(mListKeys.Item(0))(ControlType.TextBox), Welmero.Components.tbTextBox).Text
        End Select

        ' After a save, the delete flag no longer forces CheckChanged to report a change.
        mIsItemDeleted = False
    End Sub
#End Region

#Region "Check Changed"
    Protected Function CheckText(ByRef list As List(Of Welmero.Device.ContactItem)) As Boolean
        Dim item As Welmero.Device.ContactItem

        ' Rows are checked in dictionary order, and the first difference returns True. The rules
        ' follow the same blank, new and unchanged tests as SaveText.
        For Each dicitem As Dictionary(Of ControlType, Control) In mDicKeyValues.Values
            Dim textbox As Welmero.Components.tbTextBox
            Dim label, btn As Welmero.Components.tbButton
            Dim info As Welmero.Device.ContactItem

            textbox = dicitem(ControlType.TextBox)
            label = dicitem(ControlType.Label)
            btn = dicitem(ControlType.DelBtn)

            info = Nothing
            For Each item In list
                If btn.Name = item.Key Then
                    info = item
                    Exit For
                End If
            Next

            If CStr(textbox.Text).Trim.Length = 0 Then
                If Not info Is Nothing Then
                    Return True
                End If
            Else
                If info Is Nothing Then
                    Return True
                End If

                If CStr(textbox.Text) = info.Value AndAlso CInt(label.Name) = info.LabelType Then Continue For
                Return True
            End If
        Next

        Return False
    End Function
    Protected Function CheckIM(ByRef list As List(Of Welmero.Device.IMItem)) As Boolean
        Dim item As Welmero.Device.IMItem

        ' Returns True on the first IM row that SaveIM would add, modify or delete, including a
        ' changed combo type.
        For Each dicitem As Dictionary(Of ControlType, Control) In mDicKeyValues.Values
            Dim textbox As Welmero.Components.tbTextBox
            Dim label, btn As Welmero.Components.tbButton
            Dim combo As ComboBox
            Dim info As Welmero.Device.IMItem

            textbox = dicitem(ControlType.TextBox)
            label = dicitem(ControlType.Label)
            btn = dicitem(ControlType.DelBtn)
            combo = dicitem(ControlType.ComboBox)

            info = Nothing
            For Each item In list
                If btn.Name = CStr(item.Key) Then
                    info = item
                    Exit For
                End If
            Next

            If CStr(textbox.Text).Trim.Length = 0 Then
                If Not info Is Nothing Then
                    Return True
                End If
            Else
                If info Is Nothing Then
                    Return True
                End If

                If CStr(textbox.Text) = info.Value AndAlso CInt(label.Name) = info.LabelType AndAlso info.IMType = GetIMType(combo.Text) Then Continue For
                Return True
            End If
        Next

        Return False
    End Function
    Protected Function CheckAddress(ByRef list As List(Of Welmero.Device.AddressItem)) As Boolean
        Dim item As Welmero.Device.AddressItem

        For Each dicitem As Dictionary(Of ControlType, Control) In mDicKeyValues.Values
            Dim textbox, temp, temp3, temp2, temp4 As Welmero.Components.tbTextBox
            Dim label, btn As Welmero.Components.tbButton
            Dim info As Welmero.Device.AddressItem

            textbox = dicitem(ControlType.TextBox)
            label = dicitem(ControlType.Label)
            btn = dicitem(ControlType.DelBtn)
            temp = dicitem(ControlType.City)
            temp2 = dicitem(ControlType.Province)
            temp3 = dicitem(ControlType.PostalCode)
            temp4 = dicitem(ControlType.Country)

            info = Nothing
            For Each item In list
                If btn.Name = item.Key Then
                    info = item
                    Exit For
                End If
            Next

            ' A fully blank row is skipped when it has no stored item and counts as a change when
            ' it has one; any other row with no stored item is a change.
            If textbox.Text.Trim.Length = 0 Then
                If temp.Text.Trim.Length = 0 AndAlso CStr(temp2.Text).Trim.Length = 0 AndAlso temp3.Text.Trim.Length = 0 AndAlso CStr(temp4.Text).Trim.Length = 0 Then
                    If info Is Nothing Then Continue For

                    Return True
                End If
            End If

            If info Is Nothing Then
                Return True
            End If

            ' Line breaks in the street box become spaces before comparing with the stored street,
            ' and every other part must match exactly.
            If CStr(textbox.Text).Replace(vbCrLf, " ") = info.Street AndAlso CInt(label.Name) = info.LabelType AndAlso CStr(temp.Text) = info.City AndAlso CStr(temp2.Text) = info.Province AndAlso CStr(temp3.Text) = info.PostalCode AndAlso CStr(temp4.Text) = info.Country Then
            Else
                Return True
            End If

        Next

        Return False
    End Function
    Protected Function CheckDate(ByRef list As List(Of Welmero.Device.ContactItem)) As Boolean
        Dim item As Welmero.Device.ContactItem

        For Each dicitem As Dictionary(Of ControlType, Control) In mDicKeyValues.Values
            Dim ctrDate As DateTimePicker
            Dim label, btn As Welmero.Components.tbButton
            Dim info As Welmero.Device.ContactItem
            Dim strValue As String

            ctrDate = dicitem(ControlType.DateTimePicker)
            label = dicitem(ControlType.Label)
            btn = dicitem(ControlType.DelBtn)
            info = Nothing
            ' The picker value goes through the same yyyy-MM-dd formatting and parsing as
            ' SaveDate, so the time of day is ignored.
            strValue = CDate(ctrDate.Value).ToString("yyyy-MM-dd")

            For Each item In list
                If CStr(btn.Name) = item.Key Then
                    info = item
                    Exit For
                End If
            Next

            If String.IsNullOrEmpty(ctrDate.AccessibleDescription) Then
                If Not info Is Nothing Then
                    Return True
                End If
            Else
                If info Is Nothing Then
                    Return True
                End If

                If CDate(strValue) = CDate(info.Value) AndAlso CInt(label.Name) = info.LabelType Then Continue For
                Return True
            End If
        Next

        Return False
    End Function
    Public Overridable Function CheckChanged() As Boolean
        Dim ct As Welmero.Device.Contact

        ' No contact means nothing to save, so no change is reported.
        If mCurrentContact Is Nothing Then Return False
        ' A delete since the last load or save counts as a change without comparing the rows.
        If mIsItemDeleted Then Return True

        ct = mCurrentContact
        Select Case mType
            Case Welmero.Device.ItemType.Address
                Return CheckAddress(ct.Addresses)
            Case Welmero.Device.ItemType.IM
                Return CheckIM(ct.IMs)
            Case Welmero.Device.ItemType.Email
                Return CheckText(ct.Emails)
            Case Welmero.Device.ItemType.Phone
                Return CheckText(ct.PhoneNumbers)
            Case Welmero.Device.ItemType.HomePage
                Return CheckText(ct.URLs)
            Case Welmero.Device.ItemType.Birthday
                ' Birthday compares the picker's full value, time of day included, with the stored
                ' birthday.
                Return mCurrentContact.Birthday <> CType(mDicKeyValues(mListKeys(0))(ControlType.DateTimePicker), DateTimePicker).Value
            Case Welmero.Device.ItemType.Anniversary
                Return CheckDate(ct.Dates)
            Case Welmero.Device.ItemType.Note
                Return ct.Notes <> CType(mDicKeyValues(mListKeys(0))(ControlType.TextBox), Welmero.Components.tbTextBox).Text
            Case Welmero.Device.ItemType.Related
                Return CheckText(ct.Relateds)
        End Select

        ' Types not listed above never report a change.
        Return False
    End Function
#End Region

#Region "Focus Control"
    ''' <summary>
    ''' Exact type match, so only the text, address and date boxes get focus, always on their first row.
    ''' </summary>
    Public Sub SetFocus()
        Dim t As Type = Me.GetType

        If t Is GetType(ContactTextBox) Then
            mDicKeyValues(mListKeys(0))(ControlType.TextBox).Focus()
        ElseIf t Is GetType(ContactTextBox) Then
            mDicKeyValues(mListKeys(0))(ControlType.TextBox).Focus()
        ElseIf t Is GetType(ContactTextBoxAddress) Then
            mDicKeyValues(mListKeys(0))(ControlType.TextBox).Focus()
        ElseIf t Is GetType(ContactDateTimePicker) Then
            mDicKeyValues(mListKeys(0))(ControlType.DateTimePicker).Focus()
        End If
    End Sub
#End Region

#Region "MyBase Functions"
    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        MyBase.OnClick(e)
        ' A click on empty panel space moves focus to the panel itself.
        Focus()
    End Sub
#End Region

End Class
End Namespace
