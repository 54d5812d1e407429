' Asks the user how to handle one contact during a contact sync: cover it, create a new one, skip
' it, or cancel. The caller sets Contact, and can preset UnPrompt, before showing the form. Once
' the form closes, the caller reads SelectType and UnPrompt. Each choice button stores its result
' in mSelectType and then closes the form, so the result is the last button pressed.
Imports Welmero.Device
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace quameVik
Public Class frmContactConfirm
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Starts as Cancel, so a form closed without any button being pressed reports Cancel, unless
    ''' the caller changed it through the SelectType setter.
    ''' </summary>
    Private mSelectType As SelectType = Welmero.Device.SelectType.Cancel
    Private mApp As IApplication
    Public Sub New(ByVal app As IApplication)
        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        mApp = app

        With Me
            .Language = app.Language
            .Icon = My.Resources.quameVik
        End With

    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        ' The window title and the heading label show the same localized syncing text.
        Me.Text = Language.GetString("device.detail.contact.service.status.syncing")
        Me.Label1.Text = Language.GetString("device.detail.contact.service.status.syncing")

        Me.Label2.Text = Language.GetString("sync.contact.confirm0")
        Me.btnCover.tbText = Language.GetString("sync.contact.confirm1")
        Me.btnCover.tbToolTip = Language.GetString("contact.merge.select.guide2")
        Me.btnCreateNew.tbText = Language.GetString("common.create")
        Me.btnCreateNew.tbToolTip = Language.GetString("sync.contact.confirm.create.tip")
        Me.btnSkip.tbText = Language.GetString("sync.contact.confirm2")
        Me.btnSkip.tbToolTip = Language.GetString("sync.contact.confirm.skip.tip")
        Me.chkUnPrompt.Text = Language.GetString("common.select.unprompt")

        Me.btnCancel.tbText = Language.GetString("contact.merge.select.guide1")
    End Sub

    Public Property Contact() As String
        Set(ByVal value As String)
            ' The setter adds the localized name and "me" labels before the value. Setting "Ann"
            ' stores "<name> <me>: Ann", and the getter returns that whole string, not "Ann".
            lblContact.Text = String.Format("{0} {1}: {2}", Language.GetString("common.select.name"), Language.GetString("device.detail.contact.service.me"), value)
        End Set
        Get
            Return lblContact.Text
        End Get
    End Property

    Public Property SelectType() As Welmero.Device.SelectType

        Get
            ' The setter lets the caller preset a result, which any button click will overwrite.
            Return mSelectType
        End Get
        Set(ByVal value As Welmero.Device.SelectType)
            mSelectType = value
        End Set
    End Property

    Private Sub btnCover_Click(ByVal c As Object, ByVal e As System.EventArgs) Handles btnCover.Click
        mSelectType = Welmero.Device.SelectType.Coverage
        Close()
    End Sub

    Private Sub btnCreateNew_Click(ByVal c As Object, ByVal e As System.EventArgs) Handles btnCreateNew.Click
        mSelectType = Welmero.Device.SelectType.CreateNew
        Close()
    End Sub

    Private Sub btnSkip_Click(ByVal c As Object, ByVal e As System.EventArgs) Handles btnSkip.Click
        mSelectType = Welmero.Device.SelectType.Skip
        Close()
    End Sub

    ''' <summary>
    ''' This sets the same value as the field's default, so pressing Cancel and closing the window
    ''' report the same result.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal c As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mSelectType = Welmero.Device.SelectType.Cancel
        Me.Close()
    End Sub
    Public Property UnPrompt() As Boolean
        Get
            ' There is no backing field; the value is read from and written to the checkbox
            ' directly.
            Return Me.chkUnPrompt.Checked
        End Get
        Set(ByVal value As Boolean)
            Me.chkUnPrompt.Checked = value
        End Set
    End Property
#Region "Localization"

#End Region

End Class

End Namespace
