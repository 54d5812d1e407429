Imports System.Runtime.CompilerServices
Imports Welmero.Components

Namespace quameVik
''' <summary>
''' What the app screens of the other version (frmLocalApp) ask of the program beyond
''' IApplication, done with what the program has.
''' </summary>
Friend Module IApplicationAppsExtensions

    ''' <summary>Whether the node (a page's node in a tree) is the checked one, i.e. its page is shown.</summary>
    <Extension()>
    Friend Function IsNodeChecked(ByVal application As IApplication, ByVal node As tbTreeNode) As Boolean
        Return node IsNot Nothing AndAlso node.Checked
    End Function

End Module
End Namespace
