' A dialog that shows a caption and a message, then records the user's choice as a
' MessageInfoResult, along with whether the remember-choice box was checked. The constructor
' stores the dialog type, caption and message and adds a title label over the message.
' SetInterface labels the buttons according to the type. Result is reset to None on show, so
' callers read Result and RememberChoice after the form closes.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Public Class MessageInfoForm
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' Kept only so its Language can be copied onto the form in the constructor.
    ''' </summary>
    Private _Application As IApplication

    ''' <summary>The title line over the message.</summary>
    Friend lblTitle As Label

    ''' <summary>
    ''' InitializeComponent must run first, because lblMessage is read for the title bounds and is
    ''' written by the Message setter.
    ''' </summary>
    Public Sub New(ByVal application As IApplication, ByVal productType As MessageInfoType, ByVal caption As String, ByVal message As String)
        InitializeComponent()
        _Application = application
        Me.Language = application.Language
        _ProductType = productType
        _Cpation = caption
        Me.Message = message
        lblTitle = New Label()
        lblTitle.AutoSize = False
        ' The title takes the message label's left edge and width, at y=4 and 22 px tall; a
        ' message label at left 20 and width 300 gives a title spanning x 20 to 320.
        lblTitle.SetBounds(lblMessage.Left, 4, lblMessage.Width, 22)
        lblTitle.BackColor = Color.Transparent
        lblTitle.Text = caption
        Controls.Add(lblTitle)
        lblTitle.BringToFront()
    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        ' The caption is used both as the window text and as the title label text.
        Me.Text = _Cpation
        Me.lblMessage.Text = Message

        ' The keys passed to Language.GetString are source-language strings used as lookup keys; a
        ' type outside these three leaves the designer's button texts.
        If _ProductType = MessageInfoType.YesNo Then
            Me.btnYes.Text = Language.GetString("是(&Y)")
            Me.btnNo.Text = Language.GetString("否(&N)")
        ElseIf _ProductType = MessageInfoType.OKCancel Then
            Me.btnYes.Text = Language.GetString("确定(&O)")
            Me.btnNo.Text = Language.GetString("取消(&C)")
        ElseIf _ProductType = MessageInfoType.Download Then
            Me.btnYes.Text = Language.GetString("取消")
            Me.btnNo.Text = Language.GetString("否(&N)")
        End If

        Me.cbxRememberChoice.Text = Language.GetString("以后也按这个选项处理")

    End Sub

    ' 处理按钮点击
    Private Sub Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnYes.Click
        ' 是按钮
        If _ProductType = MessageInfoType.OKCancel Then
            Me.Result = MessageInfoResult.OK
        ElseIf _ProductType = MessageInfoType.YesNo Then
            Me.Result = MessageInfoResult.Yes
        End If

        ' This chain decides the final Result; for any other type, Result keeps its earlier value,
        ' which is None after OnShown.
        If _ProductType = MessageInfoType.YesNo Then
            Me.Result = MessageInfoResult.Yes
        ElseIf _ProductType = MessageInfoType.OKCancel Then
            Me.Result = MessageInfoResult.OK
        ElseIf _ProductType = MessageInfoType.Download Then
            Me.Result = MessageInfoResult.Yes
        End If

        Me.Close()
    End Sub

    Private Sub btnNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNo.Click
        ' Maps OKCancel to Cancel and both YesNo and Download to No.
        If _ProductType = MessageInfoType.OKCancel Then
            Me.Result = MessageInfoResult.Cancel
        Else
            If _ProductType = MessageInfoType.YesNo Then
                Me.Result = MessageInfoResult.No
            ElseIf _ProductType = MessageInfoType.Download Then
                Me.Result = MessageInfoResult.No   '曾经的下载选择“不更新”，返回的值是No，现在还是返回No
            End If
        End If

        Me.Close()
    End Sub

    Private Sub btn_close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_close.Click
        ' Unlike btnNo, Download maps to Cancel here, so callers can tell a dismissal apart from
        ' No; this handler does not call Close itself.
        If _ProductType = MessageInfoType.OKCancel Then
            Me.Result = MessageInfoResult.Cancel
        Else
            If _ProductType = MessageInfoType.YesNo Then
                Me.Result = MessageInfoResult.No
            ElseIf _ProductType = MessageInfoType.Download Then
                Me.Result = MessageInfoResult.Cancel
            End If
        End If
    End Sub

    Private Sub cbxRememberChoice_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxRememberChoice.CheckedChanged
        ' Mirrors the checkbox into RememberChoice, which callers read after the dialog closes.
        If Me.cbxRememberChoice.Checked = True Then
            RememberChoice = True
        Else
            RememberChoice = False
        End If
    End Sub

    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        MyBase.OnShown(e)
        ' Resetting on every show means a reused form never reports a previous choice; closing
        ' without a button handler leaves None.
        Me.Result = MessageInfoResult.None
    End Sub

    Public Property Result() As MessageInfoResult

    Public Property RememberChoice() As Boolean

    ''' <summary>
    ''' The setter writes the label at once, so a change after construction is visible before
    ''' SetInterface rewrites it.
    ''' </summary>
    Public Property Message() As String
        Set(ByVal value As String)
            _Message = value
            Me.lblMessage.Text = value
        End Set
        Get
            Return _Message
        End Get
    End Property
    Dim _Message As String

    Private _ProductType As MessageInfoType
    Private _Cpation As String

    ''' <summary>
    ''' 弹出框能否按
    ''' </summary>
    Public Property YesButtonEnabled() As Boolean
        Get
            ' Pure pass-through to the button state; no separate field is kept.
            Return Me.btnYes.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.btnYes.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' 否按钮能否按
    ''' </summary>
    Public Property NoButtonEnabled() As Boolean
        Set(ByVal value As Boolean)
            Me.btnNo.Enabled = value
        End Set
        Get
            Return btnNo.Enabled
        End Get
    End Property

End Class
End Namespace
