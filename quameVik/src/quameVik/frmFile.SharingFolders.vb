Imports Welmero.CoreFoundation

Namespace quameVik

''' <summary>What frmFile.RightListView (the shared-files apps' folders) calls over its own fields.</summary>
Partial Public Class frmFile

    ''' <summary>The app id a shared-files node stands for (the node itself or the app node above it; "" for none).</summary>
    Private Function GetPathFromNode(ByVal node As TreeNode) As String
        If node Is Nothing OrElse packagesInfo Is Nothing Then Return String.Empty
        Return GetPackageInfoKeyFromNode(node)
    End Function

    ''' <summary>The app id whose shared folder holds the files of the kind ("" when no app is known for it).</summary>
    Private Function GetFileSharingDirectory(ByVal type As FileSharingType, ByVal productType As String) As String
        If appsFileSharingTyoe IsNot Nothing AndAlso appsFileSharingTyoe.ContainsKey(type) Then
            Return appsFileSharingTyoe(type)
        End If
        If m_dicFileSharingAppNames IsNot Nothing AndAlso m_dicFileSharingAppNames.ContainsKey(type) Then
            Return m_dicFileSharingAppNames(type)
        End If
        Return String.Empty
    End Function

End Class

End Namespace
