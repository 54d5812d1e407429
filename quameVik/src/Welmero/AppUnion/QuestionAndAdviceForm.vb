' Form that loads its page into an embedded browser only on the first selection of its own checked
' tree node, and turns a special in-page link into a mail action.
Namespace Welmero.AppUnion
Partial Public Class QuestionAndAdviceForm

    Private mLoaded As Boolean '标记是否已加载过页面
    Private mApplication As Welmero.Components.IApplication

    Private mShown As Boolean
    Dim mUrl As String

    Protected Overrides Sub InitControls()

        MyBase.InitControls()

        Me.CanbeMove = False
    End Sub

    Private Sub OnMainTreeViewSelectedIndexChanged(ByVal sender As Object, ByVal e As Welmero.Components.tbTreeView_SelectedIndexChanged_EventArgs)

        If Not e.Node.Checked Then
            Exit Sub
        End If

        If mApplication.MainTreeView.SelectedNode.Name <> Me.Name Then '和通讯录的标识有冲突
            Exit Sub
        End If

        ' The flag is set before navigating and is not cleared here, so later selections skip
        ' loading.
        If mLoaded Then
            Exit Sub
        End If

        mLoaded = True

        Me.webSearch.ShowLoadingWait = True
        Me.webSearch.Navigate(Me.mUrl)

    End Sub

    Private Sub webSearch_Navigating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles webSearch.Navigating

        Dim url As String = e.Url.ToString()
        If url.ToLower.StartsWith("http://www.welmero.cn#droponmail:") Then
            Dim mailTarget As String = url.Substring("http://www.welmero.cn#droponmail:".Length)
            If Not mailTarget.StartsWith("mailto:", StringComparison.OrdinalIgnoreCase) Then
                mailTarget = "mailto:" & mailTarget
            End If
            Welmero.CoreFoundation.Common.OpenExplorer(mailTarget)
            ' Cancelling keeps the browser on its current page.
            e.Cancel = True
        End If
    End Sub
End Class
End Namespace
