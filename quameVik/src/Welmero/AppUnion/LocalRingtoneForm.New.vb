Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class LocalRingtoneForm

    ''' <summary>
    ''' The page of the ringtones in the ringtone folder, a music list of BaseMusicForm: its node
    ''' "RING_DB" in the left tree (the downloaded page's ringtone button selects it) and its play list.
    ''' </summary>
    Public Sub New(ByVal application As IApplication, ByVal functionMappingKey As FunctionKey, ByVal isDevice As Boolean)
        MyBase.New(application, functionMappingKey, isDevice)
        InitializeComponent()
        mdb = MusicDB.Instance()
        Me.Name = RINGTONE_PLAY_LIST
        CType(application.GetService(GetType(IPluginPlayer)), IPluginPlayer).AddUserPlaylist(Me.Name)

        Dim node As tbTreeNode = application.MainTreeView.Nodes(Consts.WELMERO_APP_UNION_KEY)
        If node Is Nothing Then
            node = application.MainTreeView.Nodes.Add(Consts.WELMERO_APP_UNION_KEY, Language.GetString(""), True)
        End If
        node.ChildNodes.Add(Me.Name, Language.GetString("music.ringtone"), My.Resources.TreeNode_ringtone)
    End Sub

End Class
End Namespace
