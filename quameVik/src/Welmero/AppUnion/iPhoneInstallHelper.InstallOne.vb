Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class iPhoneInstallHelper

    ''' <summary>Queues one package (the books' page installs the reader app so).</summary>
    Public Sub InstallApplication(ByVal package As PackageInfo, ByVal reinstall As Boolean)
        InstallApplication(New List(Of PackageInfo)(New PackageInfo() {package}), reinstall)
    End Sub

End Class
End Namespace
