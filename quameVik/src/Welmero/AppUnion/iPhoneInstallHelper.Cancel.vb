Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
''' <summary>The call of the other version's file screen (quameVik frmFile.DownloadEvents: stop the install of the app it started).</summary>
Partial Public Class iPhoneInstallHelper

    ''' <summary>Takes the package out of the install queue (CancelInstallApp).</summary>
    Public Sub Cancel(ByVal package As PackageInfo)
        CancelInstallApp(package)
    End Sub

End Class
End Namespace
