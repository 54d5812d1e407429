Namespace quameVik
Partial Public Class frmUpdate

    ''' <summary>The first button's icon of a row whose update is the not-cracked one.</summary>
    Private Function GetNoCraked() As Image
        Return My.Resources.dgv_uncraked
    End Function

    ''' <summary>The icon of the uninstall button of a row.</summary>
    Private Function GetUninstallImages() As Image
        Return My.Resources.dgv_4_delete
    End Function

    ''' <summary>The icon of a row's third button, the update action.</summary>
    Private Function GetActionImages() As Image
        Return My.Resources.dgv_update
    End Function

End Class
End Namespace
