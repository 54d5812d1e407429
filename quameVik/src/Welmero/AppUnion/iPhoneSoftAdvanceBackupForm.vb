' Shows the app or apps chosen for backup and asks the user to confirm. The caller builds it with
' the application, which supplies the language, and the device, then calls LoadData to fill in the
' icon, name, version and identifier. SetInterface sets the captions through the language lookup.
' The caller then reads DialogResult: the confirm button sets OK, while the close and cancel
' buttons only close the form.
Imports Welmero.CoreFoundation
Imports Welmero.CoreFoundation.Utility
Imports Welmero.Components
Imports Welmero.Device

Namespace Welmero.AppUnion
Public Class iPhoneSoftAdvanceBackupForm
    Inherits tbBaseGuiForm

    Private mApplication As IApplication = Nothing
    Private mDevice As iPhoneDevice = Nothing
    Sub New(ByVal app As IApplication, ByVal iPhone As iPhoneDevice)

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        mApplication = app
        mDevice = iPhone
        Me.Language = app.Language
        Me.Icon = My.Resources.welmero
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.Text = Language.GetString("备份助手")
        Me.gpbSelectItem.Text = Language.GetString("已选择备份的程序")
        Me.ckbBackAllRecord.Text = Language.GetString("所有程序及其数据")
        Me.ckbRemoveAfterBackup.Text = Language.GetString("备份后删除没有更新过的软件")
        Me.llblHow2Install.Text = Language.GetString("这个版本如何安装老版本程序?")
        Me.btnOK.Text = Language.GetString("立即备份")
        Me.btnCancel.Text = Language.GetString("")
    End Sub
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' When the form is shown with ShowDialog, setting DialogResult also closes it.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btn_close_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_close.Click, btnCancel.Click
        Me.Close()
    End Sub

    Sub LoadData(ByVal pkgInfo As FileSharingPackageInfo, ByVal count As Integer, ByVal isBatch As Boolean)
        ' The badge shows only for a batch, so a count of 3 displays 3, while a count of 1 or less
        ' clears it to 0.
        If count > 1 Then
            Me.btnIcon.tbBadgeNumber = count
        Else
            Me.btnIcon.tbBadgeNumber = 0
        End If
        ' Backing up all programs and their data starts checked only when this is not a batch.
        Me.ckbBackAllRecord.Checked = Not isBatch
        Try

            '获取指定文件路径下的图标文件
            Dim imageFromIcon As Image = quameVik.iPhoneDeviceHelper.GetDevicePNGData(mDevice, pkgInfo.Identifier, pkgInfo.Version)
            ' The icon falls back from the device image to the package's own icon, then to the
            ' built-in download image.
            If imageFromIcon Is Nothing Then
                If pkgInfo.AppIcon Is Nothing Then
                    imageFromIcon = My.Resources.download_software_40
                Else
                    imageFromIcon = pkgInfo.AppIcon
                End If
            End If
            '显示图标到图片控件中
            Me.btnIcon.tbIconImage = GetThumbnail(imageFromIcon, New Size(60, 60))

        Catch ex As Exception
            '没有找到应用中的文件，可能失败了
        End Try
        ' Only a count of exactly 1 shows the bare name; any other count uses the formatted text
        ' with the name and count.
        lblName.Text = CStr(IIf(count = 1, pkgInfo.Name, String.Format(Language.GetString("{0}等{1}个程序"), pkgInfo.Name, count)))
        lblVersion.Text = pkgInfo.Version
        lblIdentifier.Text = pkgInfo.Identifier
    End Sub

    Private Sub llblHow2Install_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles llblHow2Install.LinkClicked
        Common.OpenExplorer(WebUrl.How2InstallAdvanceBackupUrl)
    End Sub


End Class
End Namespace
