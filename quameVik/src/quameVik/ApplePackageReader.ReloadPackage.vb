Namespace quameVik
Partial Public Class ApplePackageReader

    ''' <summary>Loads the packages again for the page tg (Load).</summary>
    Public Sub ReloadPackage(ByVal tg As String, ByVal isRefresh As Boolean)
        Me.Load(tg, isRefresh)
    End Sub

End Class
End Namespace
