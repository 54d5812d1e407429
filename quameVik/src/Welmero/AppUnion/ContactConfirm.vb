' Asks the user how restored contacts should be merged into the phone and records the answer. Each
' of the four buttons stores one Device.SelectType value in mSelectType and then closes the form.
' The caller reads the choice from SelectType once the form has closed. UnPrompt exposes the
' "don't ask again" checkbox state to the caller.
Namespace Welmero.AppUnion
Public Class ContactConfirm
    Inherits Welmero.Components.tbBaseGuiForm
    ''' <summary>
    ''' 选择恢复到手机还是保存到本地电脑
    ''' </summary>
    ''' <remarks></remarks>
    Private mSelectType As Device.SelectType = Device.SelectType.CancelOperation
    Private mApp As Components.IApplication
    ''' <summary>
    ''' 联系人数量
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Contact() As String
        Get
            ' Returns the whole label text, localized prefixes included, so reading Contact does
            ' not give back the value that was assigned.
            Return lblContact.Text
        End Get
        Set(ByVal value As String)
            ' The localized restore phrase and the localized found phrase come first, so assigning
            ' "12" shows both phrases followed by 12.
            lblContact.Text = String.Format("{0}{1}{2}", Language.GetString("联系人恢复 "), Language.GetString("找到 "), value)
        End Set
    End Property
    ''' <summary>
    ''' 联系人的恢复方式
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SelectType() As Device.SelectType
        Get
            Return mSelectType
        End Get
        Set(ByVal value As Device.SelectType)
            mSelectType = value
        End Set
    End Property
    ''' <summary>
    ''' 问答框中不在提示
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UnPrompt() As Boolean
        Get
            ' There is no backing field, so this property reads and writes the checkbox's state
            ' directly.
            Return chkUnPrompt.Checked
        End Get
        Set(ByVal value As Boolean)
            chkUnPrompt.Checked = value
        End Set
    End Property

    Sub New(ByVal app As Components.IApplication)

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.mApp = app
        ' Takes the application's Language, which SetInterface uses to localize every caption.
        Me.Language = mApp.Language
        Me.Icon = My.Resources.welmero
    End Sub
    ''' <summary>
    ''' 界面元素赋值
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub SetInterface()
        ' Runs the base setup first so the captions assigned below take precedence over anything
        ' the base sets.
        MyBase.SetInterface()
        Me.btnCancel.tbText = Language.GetString("取消")
        Me.Text = Language.GetString("选择恢复方式")
        Me.chkUnPrompt.Text = Language.GetString("以后不在提示,使用默认选项")
        Me.Label1.Text = Language.GetString("选择手机内的联系人")
        Me.Label2.Text = Language.GetString("请选择数据恢复的方式")
        Me.btnCover.tbText = Language.GetString("覆盖同类信息（恢复本机不存在的）")
        Me.btnCover.tbToolTip = Language.GetString("已有的不动，恢复本机没有的文件")
        Me.btnCreateNew.tbText = Language.GetString("创建新的联系人")
        Me.btnCreateNew.tbToolTip = Language.GetString("恢复到手机内")
        Me.btnSkip.tbText = Language.GetString("保留原有联系人信息")
        Me.btnSkip.tbToolTip = Language.GetString("恢复保留或忽略手机已有联系人")
    End Sub
    ''' <summary>
    ''' 保留本机已有
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCover_Clock(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCover.Click
        ' The Cover button stores Replace before closing, so the choice is in place when the
        ' caller reads SelectType.
        Me.mSelectType = Device.SelectType.Replace
        Me.Close()
    End Sub
    ''' <summary>
    ''' 覆盖掉原来的
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCreateNew_Clock(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreateNew.Click
        Me.mSelectType = Device.SelectType.CreateNew
        Me.Close()
    End Sub
    ''' <summary>
    ''' 不做任何操作
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSkip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSkip.Click
        Me.mSelectType = Device.SelectType.Skip
        Me.Close()
    End Sub
    ''' <summary>
    ''' 取消
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Sets CancelOperation explicitly, which replaces any value the caller assigned through
        ' SelectType earlier.
        Me.mSelectType = Device.SelectType.CancelOperation
        Me.Close()
    End Sub

End Class
End Namespace
