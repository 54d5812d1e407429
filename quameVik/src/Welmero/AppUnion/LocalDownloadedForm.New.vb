Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class LocalDownloadedForm
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' The page of what was downloaded: its node "Downloaded" in the left tree and one button per
    ''' local page, each showing how many files that page holds.
    ''' </summary>
    Public Sub New(ByVal application As IApplication, ByVal functionMappingKey As FunctionKey, ByVal titleKey As String)
        MyBase.New()
        InitializeComponent()

        m_AppInterface = application
        Me.Language = application.Language
        Me.FunctionMappingKey = functionMappingKey
        Me.Text = Me.Language.GetString(titleKey)
        Me.Name = "Downloaded"
        Me.CanbeMove = False

        Dim node As tbTreeNode = application.MainTreeView.Nodes(Consts.WELMERO_APP_UNION_KEY)
        If node Is Nothing Then
            node = application.MainTreeView.Nodes.Add(Consts.WELMERO_APP_UNION_KEY, Language.GetString(""), True)
        End If
        node.ChildNodes.Add(Me.Name, Language.GetString(titleKey), My.Resources.TreeNode_Download)

        ' Choosing the page's node counts the files again.
        RemoveHandler application.MainTreeView.SelectedIndexChanged, AddressOf MainTreeView_SelectedIndexChanged
        AddHandler application.MainTreeView.SelectedIndexChanged, AddressOf MainTreeView_SelectedIndexChanged
    End Sub

End Class
End Namespace
