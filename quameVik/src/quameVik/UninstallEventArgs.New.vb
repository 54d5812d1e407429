Namespace quameVik
Partial Public Class UninstallEventArgs
    Public Sub New(ByVal identifier As String, ByVal displayName As String)
        Me.Identifier = identifier
        Me.DisplayName = displayName
    End Sub
End Class
End Namespace
