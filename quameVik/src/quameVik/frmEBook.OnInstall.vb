Namespace quameVik
Partial Public Class frmEBook

    ''' <summary>
    ''' The program's install helper reports with its own arguments: they are handed on to the
    ''' page's OnInstall as the page's (same state by name; a state the page has no name for is
    ''' Nomal, on which it does nothing), and a cancel the page sets goes back to the helper.
    ''' </summary>
    Private Sub OnInstall(ByVal sender As Object, ByVal args As Welmero.AppUnion.InstallArgs)
        Dim state As InstallState = InstallState.Nomal
        If [Enum].IsDefined(GetType(InstallState), args.InstallState.ToString()) Then
            state = CType([Enum].Parse(GetType(InstallState), args.InstallState.ToString()), InstallState)
        End If
        Dim e As New InstallArgs(state, args.PackageInfo, args.InstallApplicationEventArgs, args.ErrorMsg)
        e.TransferProgress = args.TransferProgress
        OnInstall(sender, e)
        If e.Cancel Then
            args.Cancel = True
        End If
    End Sub

End Class
End Namespace
