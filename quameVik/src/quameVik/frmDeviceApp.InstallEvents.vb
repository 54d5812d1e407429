Namespace quameVik
Partial Public Class frmDeviceApp

    ' Needs DoOnAppInstallCompleted (frmDeviceApp.Uninstall).

    Private Delegate Sub InstallEventHandlerCallback(ByVal sender As Object, ByVal args As Welmero.AppUnion.InstallArgs)

    ''' <summary>
    ''' The install helper's steps for this page's phone (the program's helper raises them for every
    ''' phone): handed to the rows as the other version's install arguments.
    ''' </summary>
    Private Sub OnInstallEventHandler(ByVal sender As Object, ByVal args As Welmero.AppUnion.InstallArgs)
        Dim helper As iPhoneInstallHelper = TryCast(sender, iPhoneInstallHelper)
        If helper IsNot Nothing AndAlso m_CurDevice IsNot Nothing AndAlso helper.DeviceIdentifier <> m_CurDevice.Identifier Then
            Return
        End If
        If Me.IsDisposed OrElse Not Me.IsHandleCreated Then
            Return
        End If
        If Me.InvokeRequired Then
            Me.BeginInvoke(New InstallEventHandlerCallback(AddressOf OnInstallEventHandler), sender, args)
            Return
        End If
        Dim converted As InstallArgs = InstallArgs.FromProgram(args)
        If converted IsNot Nothing Then DoOnAppInstallCompleted(sender, converted)
    End Sub

End Class
End Namespace
