Namespace quameVik
Public Class frmAbout
    Inherits Welmero.Components.tbBaseGuiForm

#Region " frmBaseEx Methods "
    ''' <summary>
    ''' Runs the base SetInterface first, then overwrites the version label and window title with
    ''' values specific to this form.
    ''' </summary>
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Dim ver As Version = My.Application.Info.Version
        Me.lblVersion.Text = String.Format("版本：v{0}.{1}.{2}", ver.Major, ver.Minor, ver.Build)
        ' The title is looked up through Language.GetString instead of being set as a fixed
        ' string.
        Me.Text = Language.GetString("关于{x}")
    End Sub

    ''' <summary>
    ''' Adds nothing beyond the base InitControls.
    ''' </summary>
    Protected Overrides Sub InitControls()
        MyBase.InitControls()
    End Sub

#End Region

#Region " Event Handler "

    Private Sub lblHomeValue_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblHomeValue.LinkClicked
        Dim link As String = String.Format(Welmero.CoreFoundation.WebUrl.HomePageUrl, Language.CurrentLanguage.LangName, IIf(Welmero.CoreFoundation.Common.RunInChina, "", ""))
        ' When RunInChina is true, the formatted link from the previous line is replaced
        ' completely.
        If Welmero.CoreFoundation.Common.RunInChina Then
            link = "http://chn.vendor.example/index.php?version={0}&utm_source={1}&utm_medium={2}"
        End If
        Welmero.CoreFoundation.Common.OpenExplorer(link)
    End Sub

    ''' <summary>
    ''' Like the home link, this opens a fixed address through OpenExplorer.
    ''' </summary>
    Private Sub WeiBoClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pciSinaweibo.Click
        Welmero.CoreFoundation.Common.OpenExplorer("http://weibo.com/exampleuser")
    End Sub

    Private Sub pciQQweibo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pciQQweibo.Click
        Welmero.CoreFoundation.Common.OpenExplorer("http://t.qq.com/exampleorg")
    End Sub

#End Region

End Class
End Namespace
