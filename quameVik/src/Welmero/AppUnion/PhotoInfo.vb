' Shows a dialog with localized step-by-step text for moving photos into a folder, and reports the
' user's choice through DialogResult. The folder button returns OK. The cancel button or any other
' close returns Cancel. The constructor stores the application window, and InitControls makes it
' the owner so the dialog centers over it.
Imports System.ComponentModel
Namespace Welmero.AppUnion
Public Class PhotoInfo
    Inherits Welmero.Components.tbBaseGuiForm
    ''' <summary>
    ''' Kept so InitControls can make the application window this dialog's owner.
    ''' </summary>
    Dim _AppUnion As Components.IApplication

#Region "窗体初始化"
    ''' <summary>The hint how to put photos onto the phone by hand; app is the main window it stands over.</summary>
    Public Sub New(ByVal app As Components.IApplication, ByVal device As Welmero.Device.iPhoneDevice)
        MyBase.New()
        InitializeComponent()
        _AppUnion = app
    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        Me.FormRoundValue = 3
        ' The owner gives CenterParent a window to center on.
        Me.Owner = _AppUnion
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Icon = My.Resources.welmero
        Me.InvalidateEx()
    End Sub

#End Region

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        ' Each Chinese literal is the lookup key passed to Language.GetString, so editing it
        ' changes the key as well as the text.
        Me.lblMessage.Text = Language.GetString("将照片从原来的位置移动到新的位置：")
        Me.lblStep1.Text = Language.GetString("按住键盘上的 Command  键将文件从：")
        Me.lblStep2.Text = Language.GetString("然后用鼠标将它拖放到：")
        Me.btnOk.Text = Language.GetString("进入文件夹")
        Me.btnCancel.Text = Language.GetString("取消")
        Me.Text = Language.GetString("添加图片")
    End Sub

#Region "事件"
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.OnClosing(e)
        ' A close from the title bar leaves DialogResult as None, so it is reported as Cancel, the
        ' same as the cancel button.
        If Me.DialogResult = Windows.Forms.DialogResult.None Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

#End Region

End Class
End Namespace
