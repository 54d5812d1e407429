Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmUpdate

    ' Needs __SetDownloadStatus (frmUpdate.RowStatus).

    ''' <summary>A downloaded update is ready to install: its row shows the state.</summary>
    Private Sub AddToUpdated(ByVal identifier As String, ByVal version As String, ByVal status As DownloadStatus, ByVal progress As Integer)
        __SetDownloadStatus(identifier, version, status, progress)
    End Sub

End Class
End Namespace
