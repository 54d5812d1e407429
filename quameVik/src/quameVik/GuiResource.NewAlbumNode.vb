Namespace quameVik

''' <summary>The pictures of the screens' controls that the other version kept apart from My.Resources.</summary>
Friend NotInheritable Class GuiResource

    ''' <summary>The icon (its states side by side) of the tree's "new album" node.</summary>
    Friend Shared Function tvw_node_new() As System.Drawing.Image
        Return My.Resources.tvw_node_new
    End Function

End Class
End Namespace
