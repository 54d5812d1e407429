Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
''' <summary>The calls of the other version's app pages (quameVik frmDeviceApp, frmLocalApp, frmUpdate, frmEBook).</summary>
Partial Public Class iPhoneInstallHelper

    ''' <summary>
    ''' Queues .ipa paths as InstallApplication(paths, addToList) does; reinstall marks packages
    ''' that are already on the phone: the phone takes an install over the present app, so they go
    ''' the same way.
    ''' </summary>
    Public Sub InstallApplication(ByVal packagePaths As List(Of String), ByVal addToList As Boolean, ByVal reinstall As Boolean)
        InstallApplication(packagePaths, addToList)
    End Sub

    ''' <summary>Queues packages; reinstall as in InstallApplication(paths, addToList, reinstall).</summary>
    Public Sub InstallApplication(ByVal packages As List(Of PackageInfo), ByVal reinstall As Boolean)
        InstallApplication(packages)
    End Sub

    ''' <summary>
    ''' Takes a queued package out before its turn (the worker skips it and reports it as
    ''' dropped); the package being transferred now can't be called back.
    ''' </summary>
    Public Sub CancelInstallApp(ByVal package As PackageInfo)
        If package Is Nothing Then
            Return
        End If
        SyncLock mLock
            If IsInstalling(package.PackagePath) AndAlso Not mAbandonSoftList.Contains(package.PackagePath) Then
                mAbandonSoftList.Add(package.PackagePath)
            End If
        End SyncLock
    End Sub

    Public Sub CancelInstall(ByVal package As PackageInfo)
        CancelInstallApp(package)
    End Sub

End Class
End Namespace
