' Holds the editing state of a contact form and puts its first-name, last-name and job boxes into
' a loading state or an empty state. The text and selection handlers set m_hasChanged, and user
' edits also set m_UserValueChanged. Each of these handlers returns early while m_InCurrent is
' True, so code that fills the fields can set that flag to keep its own changes from counting as
' edits. DoSaved, from IContactPreview, forwards to saveCurrent. SaveItemToDevice writes a record
' to iPhoneDB and then passes it to the iCloud sync manager.
Imports Welmero.Components
Imports Welmero.Utils
Imports Welmero.CoreFoundation
Imports Welmero.SQLiteDB


Namespace Welmero.AppUnion
Partial Public Class ContactForm
    Inherits Welmero.Components.tbBaseGuiForm

    Implements IContactPreview

    Friend WithEvents tsmiFromCalendar As System.Windows.Forms.ToolStripMenuItem

#Region "变量声明"
    Private m_item As Windows.Forms.ListViewItem
    Private m_Current As Device.Contact
    Friend m_CurrentItem As Device.ContactItem
    Private m_tvwNode As Components.tbTreeNode
    Private m_hasChanged As Boolean
    ' 界面初始化标识
    Private m_UserValueChanged As Boolean
    ''' <summary>
    ''' Defaults to False. While it is True, tbTextChanged, tbUserTextChanged and
    ''' cmbXXX_SelectedIndexChanged exit at once, so neither change flag is set.
    ''' </summary>
    Private m_InCurrent As Boolean = False
    Private m_uid As String
    Private m_IsNewContact As Boolean = False
    Private m_bReadFromOutlook As Boolean = False
#End Region

#Region "联系人Form的初始化"
    Private m_HasInit As Boolean = False
#End Region

#Region "属性"


    ''' <summary>
    ''' Casts Owner with CType. It gives Nothing when the form has no owner, and throws
    ''' InvalidCastException when the owner is not a tbBaseForm.
    ''' </summary>
    Public ReadOnly Property ParentForm() As Components.tbBaseForm
        Get
            Return CType(Me.Owner, Components.tbBaseForm)
        End Get
    End Property

    Public Sub DoUndo(ByVal objType As dynamicClass.EnumObjectType)

    End Sub

    Public Sub DoCollectionToPrintDocument(ByVal objType As dynamicClass.EnumObjectType)

    End Sub

#End Region

#Region "基本事件"


    Private Sub GroupManageFormWithTreeView2_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)

    End Sub

    Private Sub contactsEditor_Disposed(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub contactsEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private m_SelectedGroup As Device.ContactGroup

#End Region


#Region "编辑器的事件"

    ''' <summary>
    ''' Puts both name boxes into the Loading read-only state and disables the job box. It leaves
    ''' their text as it is and clears both change flags.
    ''' </summary>
    Private Sub initLoading()
        Me.txtFirstName.tbReadOnly = tbTextBox.ReadOnlyType.Loading
        Me.txtJob.tbReadOnly = tbTextBox.ReadOnlyType.Disabled
        Me.txtLastName.tbReadOnly = tbTextBox.ReadOnlyType.Loading

        m_hasChanged = False
        m_UserValueChanged = False
    End Sub

    ''' <summary>
    ''' Blanks all three boxes and restores their watermarks, borders, label colours and length
    ''' limits, and shows the default contact picture centred.
    ''' </summary>
    Private Sub initEditorWithoutContact()
        Me.txtFirstName.tbReadOnly = tbTextBox.ReadOnlyType.Loading
        Me.txtJob.tbReadOnly = tbTextBox.ReadOnlyType.Loading
        Me.txtLastName.tbReadOnly = tbTextBox.ReadOnlyType.Loading

        Me.txtFirstName.Text = ""
        Me.txtJob.Text = ""
        Me.txtLastName.Text = ""

        Me.txtFirstName.tbSelMark = False
        Me.txtJob.tbSelMark = False
        Me.txtLastName.tbSelMark = False

        Me.lblFirstName.ForeColor = SystemColor.NormalBorder
        Me.lblJob.ForeColor = SystemColor.NormalBorder
        Me.lblLastName.ForeColor = SystemColor.NormalBorder

        Me.txtFirstName.tbWatermarkText = "名"
        Me.txtJob.tbWatermarkText = ""
        Me.txtLastName.tbWatermarkText = "姓"

        Me.txtFirstName.BorderColor = SystemColor.NormalBorder
        Me.txtJob.BorderColor = SystemColor.NormalBorder
        Me.txtLastName.BorderColor = SystemColor.NormalBorder

        ' Each name box takes at most 30 characters and the job box takes 60.
        Me.txtFirstName.tbMaxLength = 30
        Me.txtJob.tbMaxLength = 60
        Me.txtLastName.tbMaxLength = 30

        Me.lblCompany.ForeColor = SystemColor.NormalBorder
        Me.lblFirstName.ForeColor = SystemColor.NormalBorder
        Me.lblJob.ForeColor = SystemColor.NormalBorder
        Me.lblLastName.ForeColor = SystemColor.NormalBorder

        Me.picImage.BackgroundImage = My.Resources.contact_default
        Me.picImage.BackgroundImageLayout = ImageLayout.Center
        Me.picImage.Cursor = Cursors.Default
        Me.picImage.TabIndex = 999
        Me.tssl1.Visible = False

        ' The flags are cleared after the text is set to "", so a change flag raised while the
        ' boxes are blanked does not remain set.
        m_hasChanged = False
        m_UserValueChanged = False
    End Sub

#End Region

#Region "编辑器的文本变化"

    ''' <summary>
    ''' Sets only m_hasChanged. Use tbUserTextChanged for edits that must also set
    ''' m_UserValueChanged.
    ''' </summary>
    Private Sub tbTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_InCurrent = True Then Exit Sub
        m_hasChanged = True
    End Sub

    ''' <summary>
    ''' Sets both flags, so m_UserValueChanged is True only when m_hasChanged is also True.
    ''' </summary>
    Private Sub tbUserTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_InCurrent = True Then Exit Sub
        m_UserValueChanged = True
        m_hasChanged = True
    End Sub

    Private Sub cmbXXX_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_InCurrent = True Then Exit Sub
        m_hasChanged = True
    End Sub

#End Region

#Region "编辑器的事件分发"

    ''' <summary>
    ''' Passes isManual through to saveCurrent, whose parameter is optional and defaults to False.
    ''' </summary>
    Public Sub DoSaved(ByVal isManual As Boolean) Implements IContactPreview.DoSaved
        saveCurrent(isManual)
    End Sub

#End Region




#Region "编辑器右键菜单"


#End Region


#Region "照片右键菜单"





#End Region


#Region "保存动作"

    ''' <summary>
    ''' 保存指定的记录
    ''' </summary>
    ''' <param name="objToSave"></param>
    ''' <remarks></remarks>
    Private Sub SaveItemToDevice(ByVal objToSave As Device.ContactItem)

        ' The record is added or updated in iPhoneDB first, and only then passed to
        ' iCloudSyncManage.NotityAdd under the "contacts" key.
        Me.iPhoneDB.AddOrUpdateRecord(objToSave)
        Application.iCloudSyncManage.NotityAdd(objToSave, "contacts")

    End Sub

    ''' <summary>
    ''' 添加一个新联系人，并转到此联系人的编辑界面
    ''' </summary>
    ''' <param name="Item"></param>
    ''' <remarks></remarks>
    Public Sub addNewItemLoad(ByVal Item As Components.tbListViewItem, ByVal isQuickAdd As Boolean)

    End Sub

    Private Sub saveCurrent(Optional ByVal isManual As Boolean = False)

    End Sub

#End Region


#Region "添加按钮"


#End Region

#Region "Outlook相关"

    Private m_bSaveTocvf As Boolean = False

#End Region

#Region "vCard相关"

    Private m_bSaveToOutlook As Boolean = False


#End Region

#Region "快速添加联系人"

#End Region


#Region "键盘事件"


#End Region


#Region "拖动无边窗体"


#End Region


#Region "写入数据库"





#End Region


    Private WithEvents tbTreeView As Components.tbTreeView
End Class
End Namespace
